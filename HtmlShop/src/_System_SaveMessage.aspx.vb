' An administration page that deletes rows from the HtmlShop_Message table and then sends the
' browser back to UserMessage.aspx. On load, the page records itself as the host object and builds
' two helper objects, _System_Conn and _System_CheckAdmin. It then runs HtmlShop_Page_Init, which
' opens the connection, runs at most one DELETE chosen by the posted HtmlShop_Action, closes the
' connection and redirects. Almost every other property and function here only forwards to those
' helpers. The connection, recordsets, site settings and cookie names therefore live in the helper
' objects, not in the page. Because of this, HtmlShop_InitIncludeFiles must have run before any
' forwarding member is touched.
Imports System.Web
Imports System.Web.UI
Imports System.IO

Partial Public Class _System_SaveMessage
Inherits Page
	''' <summary>
	''' Object-typed field. Page_Load stores the page itself here, and HtmlShop_InitIncludeFiles
	''' copies that reference into each helper, so the helpers can reach back to this page instance.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	''' <summary>
	''' Holds the action name read from the posted form at the start of HtmlShop_Page_Init. Only the
	''' values "Del" and "DelDays" cause a delete; any other value, or a missing field, leads
	''' straight to the redirect.
	''' </summary>
	Public HtmlShop_Action
	''' <summary>
	''' Holds the raw posted day count for the DelDays action. It stays the posted text until CLng
	''' converts it for the query, after the IsNumeric check.
	''' </summary>
	Public theday
	Public SytavexShopXML
	Public AdminUserName
	Public AdminLoginCount
	Public AdminUserFlag
	Public AdminLoginCode
	''' <summary>
	''' The helper that nearly every member of this class forwards to. Connection and recordset
	''' properties are read from it directly, site settings through
	''' ASPX_System_Function.ASPX_System_Const, cookie names through ASPX_System_SetCookies, and
	''' functions through ASPX_System_Function. It is Nothing until HtmlShop_InitIncludeFiles runs,
	''' so touching any forwarding member earlier throws NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	''' <summary>
	''' Second helper. In this class it is used only by ReplaceBadChar, and it is created and
	''' released alongside ASPX_System_Conn.
	''' </summary>
	Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Builds both helpers in turn. For each one, the host reference is assigned before the helper's
''' own HtmlShop_InitIncludeFiles call, so the page is already in place if that call needs it.
''' Swapping the assignment and the init call would leave the helper's host field empty during its
''' setup.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
	ASPX_System_Conn = New _System_Conn()
	ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_Conn.HtmlShop_InitIncludeFiles()
	' Built only after ASPX_System_Conn is fully initialised, so anything _System_CheckAdmin's
	' setup does runs after the connection helper is ready.
	ASPX_System_CheckAdmin = New _System_CheckAdmin()
	ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Calls each helper's own unload and then drops the page's reference to it. Both fields are
''' dereferenced without a check, so calling this before HtmlShop_InitIncludeFiles, or calling it
''' twice, throws NullReferenceException on the first call.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn = Nothing
	ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
	ASPX_System_CheckAdmin = Nothing
End Sub
''' <summary>
''' The order is required. The host field must be set before HtmlShop_InitIncludeFiles copies it
''' into the helpers, and the helpers must exist before HtmlShop_Page_Init, because that method uses
''' conn, OpenConn, CloseConn and MessageError, all of which go through ASPX_System_Conn.
''' </summary>
Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
  HtmlShop_Host_Class_Object = Me
  HtmlShop_InitIncludeFiles()
  HtmlShop_Page_Init()
End Sub

''' <summary>
''' Shared and read-only, so it is the same for every page instance and, unlike the instance
''' properties below, does not depend on the helpers being built.
''' </summary>
Public Shared ReadOnly Property [ElreLorWebCode0]() As Object
	Get
		Return ""
	End Get
End Property
Public Shared ReadOnly Property [ElreLorWebCode1]() As Object
	Get
		Return ""
	End Get
End Property
  ''' <summary>
  ''' Reads and writes the connection object held by the helper. HtmlShop_Page_Init passes this
  ''' value into the MySqlConnector MySqlCommand constructor, so the stored object has to be a
  ''' MySqlConnection for that call to bind at run time.
  ''' </summary>
  Public Property [conn]() As Object
  	Get
  		Return ASPX_System_Conn.[conn]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[conn] = Value
  	End Set
  End Property
  ''' <summary>
  ''' Connection string kept on the helper. Whatever is written here is what the helper sees the
  ''' next time it uses the field, since no copy is kept in the page.
  ''' </summary>
  Public Property [connstr]() As Object
  	Get
  		Return ASPX_System_Conn.[connstr]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[connstr] = Value
  	End Set
  End Property
  Public Property [db]() As Object
  	Get
  		Return ASPX_System_Conn.[db]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[db] = Value
  	End Set
  End Property
  ''' <summary>
  ''' rs, rs1 and rs2 are three recordset slots owned by the helper. Writing through any of them
  ''' replaces the helper's field, so other code sharing the same helper instance sees the new
  ''' object.
  ''' </summary>
  Public Property [rs]() As Object
  	Get
  		Return ASPX_System_Conn.[rs]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[rs] = Value
  	End Set
  End Property
  Public Property [rs1]() As Object
  	Get
  		Return ASPX_System_Conn.[rs1]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[rs1] = Value
  	End Set
  End Property
  Public Property [rs2]() As Object
  	Get
  		Return ASPX_System_Conn.[rs2]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[rs2] = Value
  	End Set
  End Property
  ''' <summary>
  ''' The SQL text slot on the helper. It is separate from the parameterised commands that
  ''' HtmlShop_Page_Init builds locally, which never read or write it.
  ''' </summary>
  Public Property [sql]() As Object
  	Get
  		Return ASPX_System_Conn.[sql]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[sql] = Value
  	End Set
  End Property
  Public Property [g_Key]() As Object
  	Get
  		Return ASPX_System_Conn.[g_Key]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[g_Key] = Value
  	End Set
  End Property
  Public Property [ProPrice]() As Object
  	Get
  		Return ASPX_System_Conn.[ProPrice]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.[ProPrice] = Value
  	End Set
  End Property
  ''' <summary>
  ''' From here to OtherPich, each property reaches two levels down, through ASPX_System_Function to
  ''' ASPX_System_Const. Every access walks the whole chain again, so it throws if any link is
  ''' Nothing at that moment.
  ''' </summary>
  Public Property [IsSqlDataBase]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase] = Value
  	End Set
  End Property
  Public Property [DEF_FSOname]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname] = Value
  	End Set
  End Property
  ''' <summary>
  ''' DEF_SQLserver through DEF_SQLpassword expose the database settings held on the constants
  ''' object. Setting one here changes the shared constants object for this request, not just a
  ''' page-local copy.
  ''' </summary>
  Public Property [DEF_SQLserver]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver] = Value
  	End Set
  End Property
  Public Property [DEF_SQLdatabase]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase] = Value
  	End Set
  End Property
  Public Property [DEF_SQLusername]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername] = Value
  	End Set
  End Property
  Public Property [DEF_SQLpassword]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword] = Value
  	End Set
  End Property
  Public Property [DEF_ShopDatabase]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase] = Value
  	End Set
  End Property
  ''' <summary>
  ''' The page-side name differs from the member it maps to: both get and set go to DEF_QShopWebKey
  ''' on the constants object.
  ''' </summary>
  Public Property [DEF_ElreLorWebKey]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey] = Value
  	End Set
  End Property
  Public Property [DEF_KeyID]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID] = Value
  	End Set
  End Property
  Public Property [EnableSiteManageCode]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode] = Value
  	End Set
  End Property
  Public Property [SiteManageCode]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode] = Value
  	End Set
  End Property
  Public Property [weburl]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl] = Value
  	End Set
  End Property
  Public Property [HomePage]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage] = Value
  	End Set
  End Property
  Public Property [HTMLname]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname] = Value
  	End Set
  End Property
  Public Property [TemplateON]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON] = Value
  	End Set
  End Property
  Public Property [GradeName]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName] = Value
  	End Set
  End Property
  Public Property [PriceName]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName] = Value
  	End Set
  End Property
  Public Property [Magazine]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine] = Value
  	End Set
  End Property
  ''' <summary>
  ''' Discount0, PriceNo0 and PriceShow0 are forwarded one-to-one with no conversion; the value and
  ''' its type are whatever the constants object holds.
  ''' </summary>
  Public Property [Discount0]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0] = Value
  	End Set
  End Property
  Public Property [PriceNo0]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0] = Value
  	End Set
  End Property
  Public Property [PriceShow0]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0] = Value
  	End Set
  End Property
  Public Property [SP]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP] = Value
  	End Set
  End Property
  Public Property [epaymin]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin] = Value
  	End Set
  End Property
  Public Property [DepositOutMin]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin] = Value
  	End Set
  End Property
  ''' <summary>
  ''' The payment-related settings from epay_key to alipay_partner are passed through untouched, in
  ''' both directions, with no validation or conversion in this page.
  ''' </summary>
  Public Property [epay_key]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key] = Value
  	End Set
  End Property
  Public Property [epay_v_mid]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid] = Value
  	End Set
  End Property
  Public Property [alipay_key]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key] = Value
  	End Set
  End Property
  Public Property [alipay_email]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email] = Value
  	End Set
  End Property
  Public Property [alipay_yck]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck] = Value
  	End Set
  End Property
  Public Property [alipay_partner]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner] = Value
  	End Set
  End Property
  Public Property [HDFKcity]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity] = Value
  	End Set
  End Property
  Public Property [HDFKcityAll]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll] = Value
  	End Set
  End Property
  Public Property [lookpage]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage] = Value
  	End Set
  End Property
  Public Property [looknewspage]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage] = Value
  	End Set
  End Property
  Public Property [PnoNews]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews] = Value
  	End Set
  End Property
  ''' <summary>
  ''' ClassSeoFolder, ProductFolder and NewFolder are forwarded as stored. Nothing in this page
  ''' joins them into paths, so any separator or trailing-slash rule belongs to the constants
  ''' object's users.
  ''' </summary>
  Public Property [ClassSeoFolder]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder] = Value
  	End Set
  End Property
  Public Property [ProductFolder]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder] = Value
  	End Set
  End Property
  Public Property [NewFolder]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder] = Value
  	End Set
  End Property
  Public Property [OtherHtmlName]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName] = Value
  	End Set
  End Property
  Public Property [NewProHtmlName]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName] = Value
  	End Set
  End Property
  Public Property [ClassSeoISPY]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY] = Value
  	End Set
  End Property
  Public Property [ClassSeoOK]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK] = Value
  	End Set
  End Property
  Public Property [LookPic]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic] = Value
  	End Set
  End Property
  Public Property [LookPicture]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture] = Value
  	End Set
  End Property
  Public Property [OtherPicw]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw] = Value
  	End Set
  End Property
  Public Property [OtherPich]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich] = Value
  	End Set
  End Property
  ''' <summary>
  ''' From here to DEF_tempCookies, each property forwards to ASPX_System_SetCookies on the
  ''' connection helper rather than to the constants object, so cookie names and host come from a
  ''' different helper than the site settings above.
  ''' </summary>
  Public Property [MyHost]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[MyHost]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[MyHost] = Value
  	End Set
  End Property
  Public Property [DEF_shopCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies] = Value
  	End Set
  End Property
  Public Property [DEF_CartCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies] = Value
  	End Set
  End Property
  Public Property [DEF_shopsession]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession] = Value
  	End Set
  End Property
  Public Property [DEF_CommendCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies] = Value
  	End Set
  End Property
  Public Property [DEF_HitCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies] = Value
  	End Set
  End Property
  Public Property [DEF_POPerCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies] = Value
  	End Set
  End Property
  Public Property [DEF_BrowseCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies] = Value
  	End Set
  End Property
  Public Property [servName]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[servName]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[servName] = Value
  	End Set
  End Property
  Public Property [Csbefore]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore] = Value
  	End Set
  End Property
  ''' <summary>
  ''' DEF_AdminCookies, DEF_Adminsession and DEF_Adminrank forward the admin-related names held by
  ''' the cookie helper. Nothing in this page reads them itself.
  ''' </summary>
  Public Property [DEF_AdminCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies] = Value
  	End Set
  End Property
  Public Property [DEF_Adminsession]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession] = Value
  	End Set
  End Property
  Public Property [DEF_Adminrank]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank] = Value
  	End Set
  End Property
  Public Property [DEF_tempCookies]() As Object
  	Get
  		Return ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies]
  	End Get
  	Set(ByVal Value As Object)
  		ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies] = Value
  	End Set
  End Property
''' <summary>
''' Must run before any command uses conn. HtmlShop_Page_Init calls it once, before choosing an
''' action, so both delete branches share the same open connection.
''' </summary>
Public Sub OpenConn()
	ASPX_System_Conn.OpenConn()
End Sub

''' <summary>
''' HtmlShop_Page_Init calls this on every path that reaches the redirect, including when no action
''' matched.
''' </summary>
Public Sub CloseConn()
	ASPX_System_Conn.CloseConn()
End Sub

'检测知识产权
Public Function CheckSytavexHtmlShop()
	' Takes no arguments. The result is returned by assigning to the function name, and with no As
	' clause it is Object, so the helper's value comes back unconverted.
	CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function

'//////////////////////////////////////////////////////////////
'函数名：Checkfile　
'作  用：检查文件是否存在
'参  数：Filepath ------ 文件路径
'返回值：True,False
'//////////////////////////////////////////////////////////////
Public Function Checkfile(ByRef Filepath)
	' Like every forwarding function below, this returns exactly what the helper returns. Filepath
	' is declared ByRef, so a variable the caller passes is the same variable handed on, rather
	' than a copy made in this page.
	Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名       :ReadText
'作    用    :读取文本文件函数
'参数说明    :Fileurl-文本文件的相对路径,
'返回值      :文本内容
'//////////////////////////////////////////////////////////////
Public Function ReadText(ByRef Fileurl, ByRef Charset)
	' Both the path and the character set are handed on unchanged. This page applies no default
	' when Charset is empty or Nothing.
	ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: getEnglish(代码文件保存路径)
'作  用: 过滤掉无效的Html代码,只保留字母和数字
'参  数: HtmlShop_Str         ----boy!boy!boy!
'返回值: bobobobo
'//////////////////////////////////////////////////////////////
Public Function getEnglish(ByRef HtmlShop_Str)
	' A pure pass-through. Any filtering rules live in ASPX_System_Function, and nothing here
	' trims or checks the input.
	getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function 
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: pinyin
'作  用: 获取汉字的首字母,常用于中文分类目录下根据首字母检索
'参  数: chinese         ----中文内容
'返回值: 返回中文内容的首字母
'//////////////////////////////////////////////////////////////
Public Function pinyin(ByRef chinese)
	' Forwards the text unchanged. The result for empty or non-Chinese input is whatever the
	' helper returns.
	pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:ReplaceConstChar
'作用:专门用与modHtmlCode生成静态网页
'参数:strChar 快速模式生成静态页面的源码
'返回值:替换好的字符串
'//////////////////////////////////////////////////////////////
Public Function ReplaceConstChar(ByRef strChar)
	' Forwarded to the function helper. The page adds no replacements of its own before or after
	' the call.
	ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function 
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: getFileContents
'作  用: 读取文件内容
'参  数: strIncludeFile       ---文件路径
'返回值: 文件内容
'//////////////////////////////////////////////////////////////
Public Function getFileContents(ByRef strIncludeFile)
	' getFileContents and setFileContents form a read/write pair on the same helper. The path is
	' forwarded as given, with no mapping to a physical path in this page.
	getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: setFileContents
'作  用: 写入内容到文件
'参  数: strIncludeFile       --- 文件路径
'        text                 -- 内容
'返回值: 写入状态
'//////////////////////////////////////////////////////////////
Public Function setFileContents(ByRef strIncludeFile, ByRef text)
	' Whatever status value the helper returns passes through unchanged, so callers must use the
	' helper's convention to decide success.
	setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: opFileExist
'作  用: 检查文件是否存在
'参  数: strFilePathName      --- 文件相对路径
'返回值: 存在:1 不存在:0
'//////////////////////////////////////////////////////////////
Public Function opFileExist(ByRef strFilePathName)
	' opFileExist and opPathExist report existence with different value kinds, as their headers
	' state, so the two results should not be compared with each other directly.
	opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: opPathExist
'作  用: 检查路径是否存在
'参  数: strFilePath      --- 文件相对路径
'返回值: 存在:True 不存在:Flase
'//////////////////////////////////////////////////////////////
Public Function opPathExist(ByRef strFilePath)
	opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:CreateTxtFile
'作用:创建任意指定的文本文件
'参数:strFilePathName:相对路径
'返回值:创建状态
'//////////////////////////////////////////////////////////////
Public Function CreateTxtFile(ByRef strFilePathName)
	' Forwarded unchanged. This page does not create parent directories first; CreateDIR is a
	' separate call.
	CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: CreateDir
'作  用: 生成目录
'参  数: LocalPath         -----文件物理路径
'返回值: 生成状态
'//////////////////////////////////////////////////////////////
Public Function CreateDIR(ByRef LocalPath)
	' Unlike the relative paths taken by CreateTxtFile and opFileExist, LocalPath is forwarded
	' with no path translation, so the caller must supply the form the helper expects.
	CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名       :getHTTPPage
'作    用    :读取远程http页面
'参数说明    :Path-文件绝对http路径
'返回值      :读取状态
'//////////////////////////////////////////////////////////////
Public Function getHTTPPage(ByRef Path)
	' getHTTPPage, GetBody and BytesToBstr are separate entry points on the function helper. Any
	' chaining between them happens inside the helper, not here.
	getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名       :GetBody
'//////////////////////////////////////////////////////////////
Public Function GetBody(ByRef url)
	GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名       :BytesToBstr
'作    用    :字节转换为字符
'返回值      : 转换后字符
'//////////////////////////////////////////////////////////////
Public Function BytesToBstr(ByRef body, ByRef Cset)
	' The byte body and the charset name are passed as given. No default encoding is applied in
	' this page.
	BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: URLtoHTML
'作  用: 远程文件抓取
'参  数: strPageURL        -----远程文件URL
'        strTargetPathFile --- 本地路径
'返回值: 抓取状态
'//////////////////////////////////////////////////////////////
Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
	' Both URL and target path go through unchanged. Any status value from the helper is returned
	' as is.
	URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: ShowPageNav    页码导航
'作  用: 页码导航
'参  数: pages             -----总页数
'        page              -----当前页码
'        pno               -----每页大小
'        total             -----总条数
'        strlink           -----URL链接
'返回值: 返回html代码
'//////////////////////////////////////////////////////////////
Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
	' All five paging values are passed in the order the helper declares. Swapping page and pages
	' at a call site would not be caught here, because every argument is untyped.
	ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:ShowPageNav1 分页
'作用:分页函数
'参数:intTotalNum:信息总数 intPerPageNum:每页显示数
'     intCurrentPage:当前页码  strLink:本页名称(链接)
'返回值:生成html代码
'//////////////////////////////////////////////////////////////
Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
	' A second paging helper with a different argument order from ShowPageNav. The two are not
	' interchangeable at call sites.
	ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:SelectProClass
'作用:选择产品分类
'参数:strSname:搜索文件名 intSelectdID:选择的ID strDispID0：是否现实全部即接上一分类下的，填则不显示1，0为全部
'返回值:返回产品分类
'//////////////////////////////////////////////////////////////
Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
	' The three arguments are forwarded in order. strDispID0's meaning is decided entirely by the
	' helper.
	SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名：BatchSelectProClass
'作  用：批量选择分类栏目
'参  数：
'      Sname -------选择性表单名称
'返回值：下拉式产品分类选择菜单
'//////////////////////////////////////////////////////////////
Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
	' Forwarded with no change. The returned markup comes straight from the helper.
	BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名：UpdateClassProNum
'作  用：产品总数
'//////////////////////////////////////////////////////////////
Public Function UpdateClassProNum()
	' Takes no arguments and returns whatever the helper returns. Any database work it does uses
	' the helper's own connection state, so it needs OpenConn to have run.
	UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
'//////////////////////////////////////////////////////////////

	'//////////////////////////////////////////////////////////////
	'函数名：ShowActionMsg
	'作  用：操作后信息返回
	'参  数：strMsgTitle       ----信息标题
	'        strMsg            ----信息内容
	'返回值：可返回多个按钮
	'//////////////////////////////////////////////////////////////
	Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
		' Both the title and the message are forwarded untouched. Any HTML encoding of them is up
		' to the caller or the helper.
		ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
	End Function
	'/////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名：AutoConfirm
'作  用：自动更新订单状态
'参  数：
'        intDays         ----天数
'//////////////////////////////////////////////////////////////
Public Function AutoConfirm(ByRef intDays)
	' The day count is forwarded without the IsNumeric check used for theday in
	' HtmlShop_Page_Init, so callers must validate it themselves.
	AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function 
'//////////////////////////////////////////////////////////////

' / /////////////////////////////////////////////////////////////
' / 函数名：ShowPage
' / 作  用：用于分类的分页导航
' / 参  数：sfilename　－－－－当前页名称
' /         totalnumber  －－－－记录总数
' /         MaxPerPage   －－－－每页的记录数
' /         ShowTotal    －－－－是否显示记录总数：是为"1",否为"0"
' /         ShowAllPages －－－－是否使用单页显示方式：是为"1",否为"0"
' /         strUnit      －－－－记录的单位，如个，只，件等
' /返回值：分页的内容
' // /////////////////////////////////////////////////////////////
Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
	' Six paging arguments are forwarded in declared order. ShowTotal and ShowAllPages are passed
	' as given, with no conversion to Boolean in this page.
	ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function
 '// /////////////////////////////////////////////////////////////

'/ ////////////////////////////////////////////////////////////////
'/ 函数名 JoinChar(strUrl)      --- 传入参数URL
'/ 函数作用：用于链接URL后面补充参数的连接符
'/ 参  数：URL　---- 当前链接网址
'/ 返回参数 ：连接符号
'/ ////////////////////////////////////////////////////////////////
Public Function JoinChar(ByRef strUrl)
	' A single-argument pass-through. The separator it returns comes from the helper's inspection
	' of strUrl.
	JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
'/ /////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名       :Savefile
'作    用    :保存文件
'参数说明    :对象body,文件名,和编码格式
'返回值      : 保存状态
'//////////////////////////////////////////////////////////////
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
	' File_Body, File_Name and Cset are forwarded in that order, and the helper's save status is
	' returned unchanged.
	Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:MessageError
'作用:自定义错误显示
'参数:错误信息
'返回值:错误显示界面
'//////////////////////////////////////////////////////////////
Public Function MessageError(ByRef ErrorContent)
	' HtmlShop_Page_Init calls this for a non-numeric day count and discards the returned value,
	' so only the helper's side effects matter on that path.
	MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名：ReplaceBadChar(strChar)
'作  用：参数过虑
'参  数：待过虑的参数
'返回值：安全的参数
'//////////////////////////////////////////////////////////////
Public Function ReplaceBadChar(ByRef strChar)
	' The only member that forwards to ASPX_System_CheckAdmin rather than ASPX_System_Conn, so it
	' depends on the second helper having been created.
	ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: SafeRequest(ParaName,ParaType)
'作  用: 用 SafeRequest 来获取安全的参数
'参  数: ParaName        ----参数名称
'        ParaType        -----参数类型
'　　　　　　　　　　　　0：表示以POST 或 GET方式传入的参数
'　　　　　　　　　　　　1：Post 传参
'        　　　　　　      2：Get 传参
'        　　　　　　      3：默认Request
'返回值: 安全的参数
'//////////////////////////////////////////////////////////////
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
	' From here to GetStr2D, the target sits one level deeper, on ASPX_System_FunctionGlobal, and
	' every call walks ASPX_System_Conn to ASPX_System_Function to ASPX_System_FunctionGlobal
	' again. HtmlShop_Page_Init reads Request.Form directly and does not use this method.
	SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: FormatSQL
'作  用: SQL注入过虑
'参  数: strChar
'返回值: 安全的参数
'//////////////////////////////////////////////////////////////
Public Function FormatSQL(ByRef strChar)
	' A string filter pass-through. HtmlShop_Page_Init does not depend on it, because its deletes
	' bind their values as command parameters.
	FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名  :disHTMLEncode2
'作  用   :文本内容html解码
'参  数   :   fstring   ----文本内容
'返回值   :        显示内容
'//////////////////////////////////////////////////////////////
Public Function disHTMLEncode2(ByRef fString)'文本内容解码
	' disHTMLEncode2, HTMLEncode2 and dvHTMLEncode are three separate helpers. None is the exact
	' inverse of another as far as this page can tell, so each must be chosen by what the helper
	' produces.
	disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名  :HTMLEncode2
'作  用   :对具有html代码的内容进行编码
'参  数   :   fstring   ----文本内容
'返回值   :        显示内容
'//////////////////////////////////////////////////////////////
Public Function HTMLEncode2(ByRef fString)'具有网页代码的内容编码 
	HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function 
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名   :dvHTMLEncode
'作 用    :对字符串进行html编码
'参 数    :fstring  =--------待编码的文本
'返回值   :         转换后的文本
'//////////////////////////////////////////////////////////////
Public Function dvHTMLEncode(ByRef fString)'对字符串进行html编码
	dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetTime
'作用:返回时间格式:n年n月n日
'参数:Ddate=时间变量
'返回值:时间字符串
'//////////////////////////////////////////////////////////////
Public Function strGetTime(ByRef dDate)
	' The date-formatting group passes dDate through with no conversion, so a string, a Date or
	' Nothing reaches the helper exactly as supplied.
	strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetDate
'作用:返回时间格式:YYYY-MM-DD
'参数:Ddate=时间变量
'返回值:时间字符串
'//////////////////////////////////////////////////////////////
Public Function strGetDate(ByRef dDate)
	strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:GetDateNum
'作用:返回yyyyMMdd格式的string
'参数:日期
'返回值:日期字符串
'//////////////////////////////////////////////////////////////
Public Function GetDateNum(ByRef dDate)
	' Returns the helper's string unchanged. Because there is no As clause, the caller receives it
	' as Object.
	GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetTimeM
'作用:返回时间格式:n月n日
'参数:Ddate=时间变量
'返回值:时间字符串
'//////////////////////////////////////////////////////////////
Public Function strGetTimeM(ByRef dDate)
	strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetYM
'作用:返回时间格式:YYYY-MM
'参数:Ddate=时间变量
'返回值:时间字符串
'//////////////////////////////////////////////////////////////
Public Function strGetYM(ByRef dDate)
	strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetTimeHN
'作用:返回时间格式:HH:NN
'参数:Ddate=时间变量
'返回值:时间字符串
'//////////////////////////////////////////////////////////////
Public Function strGetTimeHN(ByRef dDate)
	strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:strGetTimeDHMS
'作用:将秒数转换为时间格式天时分秒
'参数:intTimeS 秒数
'返回值:天时分秒
'//////////////////////////////////////////////////////////////
Public Function strGetTimeDHMS(ByRef intTimeS)
	' The seconds value is forwarded as given. Negative or non-integer input is handled, or not,
	' by the helper alone.
	strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: GetRandNum(intNum)
'作  用: 获取随机数
'参  数: intNum  随机数的总数
'返回值: 随机数
'//////////////////////////////////////////////////////////////
Public Function GetRandNum(ByRef intNum)'获取随机数
	' GetRandNum, GetStrRandNum and CreateSerial all rely on whatever random source the global
	' helper uses. This page adds no seeding.
	GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: GetStrRandNum
'作  用: 获取随机字符串
'参  数: intTotal —字符串总长度
'        intNum   ---- 字符串的总数
'返回值: 随机字符串
'//////////////////////////////////////////////////////////////
Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
	' The two counts are forwarded in declared order, intTotal first and then intNum.
	GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: CreateSerial
'作  用: 生成序列码
'返回值: 序列码
'//////////////////////////////////////////////////////////////
Public Function CreateSerial()
	CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: EnSunCode
'作  用: 系统加密算法
'参  数: strCryptThis       ----待加密字符串
'返回值: 加密后的字符串
'//////////////////////////////////////////////////////////////
Public Function EnSunCode(ByRef strCryptThis)
	' EnSunCode and DeSytavexKeyCode are forwarded separately. Whether one undoes the other is
	' decided by the helper, not by this page.
	EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: DeSytavexKeyCode
'作  用: 系统解密算法
'参  数: strEncrypted        ----待解密字符串
'返回值: 解密后的字符串
'//////////////////////////////////////////////////////////////
Public Function DeSytavexKeyCode(ByRef strEncrypted)
	DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: gotTopic(strTitle,intLen,strend)
'作  用: 截取字符串
'参  数: strTitle       ----标题
'        intLen         ----长度
'        strend         ----结尾符号
'返回值: 截断的字符串
'//////////////////////////////////////////////////////////////
Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
	' The page-side parameter names differ from those in the header above, but the three arguments
	' are still passed in the same positions: text, length, suffix.
	gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名:GetTabField(TabName,StrLimit,FieldName)
'作用:取得单字段值 --根据任写条件
'参数:TabName  库表名称
'     StrLimit 条件
'     FieldName 字段名称
'返回值:指定的值
'//////////////////////////////////////////////////////////////
Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
	' All three strings, including the free-form condition StrLimit, go to the helper exactly as
	' given. Any quoting of StrLimit is the caller's responsibility.
	GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: GetAllSortID
'作  用: 返回分类的所有下级分类
'参  数: intClassID ---- 父分类ID
'返回值: 该分类下一级所有ID
'//////////////////////////////////////////////////////////////
Public Function GetAllSortID(ByRef intClassID)
	' Forwards the parent id. The set of ids it yields is built by the helper.
	GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: ReplaceGLable(strCode)
'作  用: 替换全局标签
'参  数: strCode      ---模板源码
'//////////////////////////////////////////////////////////////
Public Function ReplaceGLable(ByRef strCode)
	' The template source is passed by reference and the helper's result is returned. Whether
	' strCode itself is also changed depends on the helper.
	ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: GetGlobalSub
'作  用: 获取模板中的全局部件
'参  数: intNum
'//////////////////////////////////////////////////////////////
Public Function GetGlobalSub(ByRef intNum)
	GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名   ：GetRealURL
'作  用  ：获取实际化链接
'参数说明：
'      	strURL   ＝实际化前的链接，这是一个URL 格式的网址
'	  	intID   ＝可选参数，文章或者网页专用
'		strWebPath   ＝可选参数，网站路径
'返回值  ：返回可伪静态化的 URL，可以保证搜索引擎访问可以繁衍
'//////////////////////////////////////////////////////////////
Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
	' The page signature orders the arguments as URL, web path, id, and forwards them in that same
	' order, which is not the order the header text lists them.
	GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名   ：SeoGetRealURL
'作  用  ：获取实际化链接
'参数说明：
'      	strURL   ＝实际化前的链接，这是一个URL 格式的网址
'	  	intID   ＝可选参数，文章或者网页专用
'		strWebPath   ＝可选参数，网站路径
'		ClassSeo 是否启用如:class.asp-id-138.html
'返回值  ：返回可伪静态化的 URL，可以保证搜索引擎访问可以繁衍
'//////////////////////////////////////////////////////////////
Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
	' Same argument order as GetRealURL, plus ClassSeo as a fourth value, which is forwarded as
	' given.
	SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名   ：AbsoluteURL
'作  用  ：绝士url
'参数说明：strURL绝士url
'返回值  ：绝士url
'//////////////////////////////////////////////////////////////
Public Function AbsoluteURL(ByRef strURL)
	' A single URL is forwarded and the helper's result is returned unchanged.
	AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名   ：GetStr1D
'作  用  ：获取指定行内容
'参数说明：strGX	＝用换行符隔开的字符串
'			str1D	＝存储读出来的行内容的变量
'			intX	＝要读的行位置，不可大于总行数
'返回值  ：True，读取分割的一行成功；Flase，行数大于实际行数，无法读取其中某一行内容
'//////////////////////////////////////////////////////////////
Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
	' str1D is ByRef, so any row text the helper assigns to it reaches the caller's variable. The
	' function result itself is the success flag.
	GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End Function
'//////////////////////////////////////////////////////////////

'//////////////////////////////////////////////////////////////
'函数名: GetStr2D
'作  用：获取指定行和列的内容
'参数说 :strGX用换行符隔开的行
'		 strGY用列分隔符隔开的列
'		 str2D存储读出来的行和列内容的变量
'		 intX		 …妹康男位置，不可大于总的行数
'		 intY		  …咏Y的位置，，不可大于总的行数
'返回值：True，读取分割行中的分割列成功；Flase，行数或者列数大于实际行列数，无法读取具体某一个
'例 :
'strGX="111,111,111|222,222,222|333,333,333"
'结果  = GetStr2D(strGX, ",", str2D, 3, 1)
'结果  = 333
'//////////////////////////////////////////////////////////////
Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
	' str2D carries the extracted cell back to the caller by reference. intX and intY select the
	' row and column, and their base is fixed by the helper.
	GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End Function
'//////////////////////////////////////////////////////////////

'////////////////////////////////////////////////////////
'函数名：GetAuctionRec
'作  用：获取招标记录
'参数 : intAid      ----招标ID
'        intNum     ----获取数量
'返回值：返回招标的记录，招标内容，标题或者null
'/////////////////////////////////////////////////////
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
	' The only member that forwards to ASPX_System_FunctionSystem. A failure to build that branch
	' of ASPX_System_Conn shows up only when this function is called.
	GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
'//////////////////////////////////////////////////////////////

	''' <summary>
	''' Per HtmlShop_Action: Del deletes the messages selected in UserMessage, DelDays those older
	''' than theday days.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' Late-bound local, created anew in whichever branch runs. Nothing outside this method
		' sees it.
		Dim cmd
		' Read only from the posted form body. A query-string HtmlShop_Action is ignored, so a
		' plain GET of this page deletes nothing and just redirects.
		HtmlShop_Action = Request.Form("HtmlShop_Action")
		' Opened before the Select, even when no branch matches, so that the single CloseConn
		' below applies to all three paths.
		OpenConn()
		Select Case HtmlShop_Action
			Case "Del"
				' FIND_IN_SET lets one parameter carry the whole list of selected ids. For
				' example, posting checkbox values 3, 7 and 12 gives the form value "3,7,12", and
				' rows with id 3, 7 or 12 are removed. FIND_IN_SET does not trim spaces, so the
				' list must be comma-joined with no spaces.
				cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Message WHERE FIND_IN_SET(id, @ids)", conn)
				' Concatenating with "" turns a missing checkbox field (Nothing) into an empty
				' string. With an empty list FIND_IN_SET matches no id, so nothing is deleted.
				cmd.Parameters.AddWithValue("@ids", "" & Request.Form("checkbox"))
				cmd.ExecuteNonQuery()
			Case "DelDays"
				theday = Request.Form("theday")
				' Any text that is not numeric, including an empty field, reaches this branch. The
				' connection is closed first, so it is already released when MessageError produces
				' the error view.
				If Not IsNumeric(theday) Then CloseConn() : MessageError("请填写天数。")
				' Deletes by age relative to the database clock. For example, theday = 30 removes
				' every row whose AddTime is more than 30 days before NOW(). A negative count
				' moves the cutoff into the future, so theday = -5 removes rows older than five
				' days from now.
				cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Message WHERE AddTime < NOW() - INTERVAL @days DAY", conn)
				' CLng rounds as well as converting. "7" gives 7, "2.5" gives 2 and "3.5" gives 4
				' (half values go to the even number). A value IsNumeric accepts but that exceeds
				' Long, such as "1e30", throws OverflowException here.
				cmd.Parameters.AddWithValue("@days", CLng(theday))
				cmd.ExecuteNonQuery()
		End Select
		' Reached after either delete or when no action matched. If ExecuteNonQuery throws, this
		' line and the redirect are skipped.
		CloseConn()
		' Every completed path sends the browser back to the message list, which reflects the
		' deletion just made.
		Response.Redirect("UserMessage.aspx")
	End Sub
End Class
