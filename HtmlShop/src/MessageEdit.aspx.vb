' Renders an admin form for editing one stored automatic-message setting, and connects the page to
' shared helper objects. On Load the page registers itself as the host object, builds the
' connection and admin-check helpers, then calls HtmlShop_Page_Init. That method reads MsgID,
' loads the matching "MsgSet<n>" value from HtmlShop_Config, splits it into fields and writes an
' HTML form that posts to MessageSet.aspx. Apart from the two shared QShopWebCode properties,
' every property and function in between keeps no state of its own and forwards to
' ASPX_System_Conn, its nested helpers, or ASPX_System_CheckAdmin. Because of that, they work only
' after HtmlShop_InitIncludeFiles has run.
Imports System.Web
Imports System.Web.UI.WebControls

Partial Public Class _System_MessageEdit
    Inherits System.Web.UI.Page
	''' <summary>
	''' These fields are declared without an As clause, so each is an Object and every use of it is
	''' late-bound.
	''' </summary>
	Public SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
	''' <summary>
	''' This is the root of most forwarding in the class. Its own connection, SQL and recordset
	''' fields, and its nested ASPX_System_Function and ASPX_System_SetCookies objects, back nearly
	''' every member below. It stays Nothing until HtmlShop_InitIncludeFiles runs, so touching any
	''' of those members earlier throws a NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	''' <summary>
	''' Among the forwarding members, only ReplaceBadChar uses this helper. Like ASPX_System_Conn,
	''' it is Nothing until HtmlShop_InitIncludeFiles creates it.
	''' </summary>
	Public ASPX_System_CheckAdmin As _System_CheckAdmin
	''' <summary>
	''' Creates the two helpers in a fixed order, connection first, then admin check. Each helper
	''' gets the host object before its own HtmlShop_InitIncludeFiles call, so it already holds the
	''' host while that call runs.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		ASPX_System_Conn = New _System_Conn()
		' Copies the page's host reference into the helper. Page_Load must have set
		' HtmlShop_Host_Class_Object beforehand, otherwise the helper receives Nothing.
		ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' The admin-check helper is built only after the connection helper is fully initialised,
		' mirroring the order used above.
		ASPX_System_CheckAdmin = New _System_CheckAdmin()
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub
	''' <summary>
	''' Releases both helpers. Each one first runs its own unload, and then the page drops its
	''' reference to it. After this, every forwarding member throws a NullReferenceException until
	''' HtmlShop_InitIncludeFiles runs again.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn = Nothing
		' Same unload-then-clear order as for the connection helper just above.
		Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin = Nothing
	End Sub
    ''' <summary>
    ''' Handles the page's Load event. The order of the three steps is required: the host reference,
    ''' then the helpers, then the form that depends on the helpers.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must come before HtmlShop_InitIncludeFiles, because that method hands this same
        ' reference to each helper it creates.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' HtmlShop_Page_Init uses OpenConn, GetTabField and CloseConn. All three reach through
        ' ASPX_System_Conn, so they need the helpers built on the previous line.
        Call HtmlShop_Page_Init()
    End Sub
	''' <summary>
	''' This property is Shared, so it can be read without a page instance. Its value is recomputed
	''' by DecodeString on every read and returned as Object, because no type is declared.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode0()
		Get
			Return SytavexCode.HtmlShopCode.DecodeString(480418)
		End Get
	End Property
	''' <summary>
	''' Same pattern as QShopWebCode0, with a different numeric argument to DecodeString.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode1()
		Get
			Return SytavexCode.HtmlShopCode.DecodeString(480592)
		End Get
	End Property
''' <summary>
''' The data-access properties from here through sql hold nothing on the page. Each get reads, and
''' each set writes, the field of the same name on ASPX_System_Conn, so a value set here is the one
''' that helper sees.
''' </summary>
Public Property conn()
	Get
		Return Me.ASPX_System_Conn.conn
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.conn = value
	End Set
End Property
Public Property connstr()
	Get
		Return Me.ASPX_System_Conn.connstr
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.connstr = value
	End Set
End Property
Public Property db()
	Get
		Return Me.ASPX_System_Conn.db
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.db = value
	End Set
End Property
Public Property rs()
	Get
		Return Me.ASPX_System_Conn.rs
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.rs = value
	End Set
End Property
Public Property rs1()
	Get
		Return Me.ASPX_System_Conn.rs1
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.rs1 = value
	End Set
End Property
Public Property rs2()
	Get
		Return Me.ASPX_System_Conn.rs2
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.rs2 = value
	End Set
End Property
Public Property sql()
	Get
		Return Me.ASPX_System_Conn.sql
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.sql = value
	End Set
End Property
''' <summary>
''' g_Key and ProPrice follow the same direct pass-through to ASPX_System_Conn as the data-access
''' properties above.
''' </summary>
Public Property g_Key()
	Get
		Return Me.ASPX_System_Conn.g_Key
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.g_Key = value
	End Set
End Property
Public Property ProPrice()
	Get
		Return Me.ASPX_System_Conn.ProPrice
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ProPrice = value
	End Set
End Property
''' <summary>
''' From here through OtherPich, each property walks three references: ASPX_System_Conn, then
''' ASPX_System_Function, then ASPX_System_Const. If any link is Nothing, both the get and the set
''' throw. A set writes to that Const object, not to the page.
''' </summary>
Public Property IsSqlDataBase()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
	End Set
End Property
Public Property DEF_FSOname()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
	End Set
End Property
Public Property DEF_SQLserver()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
	End Set
End Property
Public Property DEF_SQLdatabase()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
	End Set
End Property
Public Property DEF_SQLusername()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
	End Set
End Property
Public Property DEF_SQLpassword()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
	End Set
End Property
Public Property DEF_ShopDatabase()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
	End Set
End Property
''' <summary>
''' DEF_QShopWebKey and DEF_KeyID are plain reads and writes of the Const fields of the same names;
''' nothing is transformed on the way.
''' </summary>
Public Property DEF_QShopWebKey()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
	End Set
End Property
Public Property DEF_KeyID()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
	End Set
End Property
Public Property EnableSiteManageCode()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
	End Set
End Property
Public Property SiteManageCode()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
	End Set
End Property
Public Property weburl()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
	End Set
End Property
Public Property HomePage()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
	End Set
End Property
Public Property HTMLname()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
	End Set
End Property
Public Property TemplateON()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
	End Set
End Property
Public Property GradeName()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
	End Set
End Property
Public Property PriceName()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
	End Set
End Property
Public Property Magazine()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
	End Set
End Property
Public Property Discount0()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
	End Set
End Property
Public Property PriceNo0()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
	End Set
End Property
Public Property PriceShow0()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
	End Set
End Property
Public Property SP()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
	End Set
End Property
''' <summary>
''' The payment-related values from epaymin through alipay_partner are passed through unchanged in
''' both directions, with no checking or conversion on the page.
''' </summary>
Public Property epaymin()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
	End Set
End Property
Public Property DepositOutMin()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
	End Set
End Property
Public Property epay_key()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
	End Set
End Property
Public Property epay_v_mid()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
	End Set
End Property
Public Property alipay_key()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
	End Set
End Property
Public Property alipay_email()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
	End Set
End Property
Public Property alipay_yck()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
	End Set
End Property
Public Property alipay_partner()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
	End Set
End Property
Public Property HDFKcity()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
	End Set
End Property
Public Property HDFKcityAll()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
	End Set
End Property
''' <summary>
''' Paging and folder settings from lookpage through OtherPich use the same Const chain, so the page
''' cannot hold a value that differs from the Const object's.
''' </summary>
Public Property lookpage()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
	End Set
End Property
Public Property looknewspage()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
	End Set
End Property
Public Property PnoNews()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
	End Set
End Property
Public Property ClassSeoFolder()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
	End Set
End Property
Public Property ProductFolder()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
	End Set
End Property
Public Property NewFolder()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
	End Set
End Property
Public Property OtherHtmlName()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
	End Set
End Property
Public Property NewProHtmlName()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
	End Set
End Property
Public Property ClassSeoISPY()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
	End Set
End Property
Public Property ClassSeoOK()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
	End Set
End Property
Public Property LookPic()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
	End Set
End Property
Public Property LookPicture()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
	End Set
End Property
Public Property OtherPicw()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
	End Set
End Property
Public Property OtherPich()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
	End Set
End Property
''' <summary>
''' From here through DEF_tempCookies, properties forward to ASPX_System_SetCookies under
''' ASPX_System_Conn instead of to the Const object. They are two levels deep, but they fail the
''' same way if the helpers are not initialised.
''' </summary>
Public Property MyHost()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
	End Set
End Property
Public Property DEF_shopCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
	End Set
End Property
Public Property DEF_CartCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
	End Set
End Property
Public Property DEF_shopsession()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
	End Set
End Property
Public Property DEF_CommendCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
	End Set
End Property
Public Property DEF_HitCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
	End Set
End Property
Public Property DEF_POPerCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
	End Set
End Property
Public Property DEF_BrowseCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
	End Set
End Property
Public Property servName()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.servName
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.servName = value
	End Set
End Property
Public Property Csbefore()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
	End Set
End Property
Public Property DEF_AdminCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
	End Set
End Property
Public Property DEF_Adminsession()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
	End Set
End Property
Public Property DEF_Adminrank()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
	End Set
End Property
Public Property DEF_tempCookies()
	Get
		Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
	End Get
	Set(ByVal value)
		Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
	End Set
End Property
''' <summary>
''' HtmlShop_Page_Init calls OpenConn before its single table lookup and CloseConn straight after
''' it, so in that method the connection is open only around GetTabField.
''' </summary>
Public Sub OpenConn()
	Call Me.ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
	Call Me.ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' The function wrappers from here on return their result by assigning to the function name. Each
''' one hands back exactly what the inner helper returns, with no conversion.
''' </summary>
Public Function CheckSytavexHtmlShop()
	CheckSytavexHtmlShop = Me.ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' Parameters are ByRef both here and in the inner call. If the helper reassigns one, the change
''' reaches the caller's variable through this wrapper.
''' </summary>
Public Function Checkfile(ByRef Filepath)
	Checkfile = Me.ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
Public Function ReadText(ByRef Fileurl, ByRef Charset)
	ReadText = Me.ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
End Function
Public Function getEnglish(ByRef HtmlShop_Str)
	getEnglish = Me.ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function
Public Function pinyin(ByRef chinese)
	pinyin = Me.ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
Public Function ReplaceConstChar(ByRef strChar)
	ReplaceConstChar = Me.ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function
Public Function getFileContents(ByRef strIncludeFile)
	getFileContents = Me.ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function
Public Function setFileContents(ByRef strIncludeFile, ByRef text)
	setFileContents = Me.ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
End Function
Public Function opFileExist(ByRef strFilePathName)
	opFileExist = Me.ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
Public Function opPathExist(ByRef strFilePath)
	opPathExist = Me.ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
Public Function CreateTxtFile(ByRef strFilePathName)
	CreateTxtFile = Me.ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function
Public Function CreateDIR(ByRef LocalPath)
	CreateDIR = Me.ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function
Public Function getHTTPPage(ByRef Path)
	getHTTPPage = Me.ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function
Public Function GetBody(ByRef url)
	GetBody = Me.ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
Public Function BytesToBstr(ByRef body, ByRef Cset)
	BytesToBstr = Me.ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
	URLtoHTML = Me.ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
End Function
''' <summary>
''' ShowPageNav and ShowPageNav1 pass all their paging arguments through in the same order as they
''' are received.
''' </summary>
Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
	ShowPageNav = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function
Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
	ShowPageNav1 = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
End Function
Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
	SelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
End Function
Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
	BatchSelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
End Function
Public Function UpdateClassProNum()
	UpdateClassProNum = Me.ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
	ShowActionMsg = Me.ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
	AutoConfirm = Me.ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
	ShowPage = Me.ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
	JoinChar = Me.ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
''' <summary>
''' Savefile, like the other file wrappers above, adds no path handling of its own; the path goes to
''' ASPX_System_Function as given.
''' </summary>
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
	Savefile = Me.ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
	MessageError = Me.ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' The wrappers from here through GetStr2D reach one level deeper, into ASPX_System_FunctionGlobal
''' under ASPX_System_Function.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
	SafeRequest = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
	FormatSQL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
Public Function disHTMLEncode2(ByRef fString)
	disHTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString)
	HTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString)
	dvHTMLEncode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
Public Function strGetTime(ByRef dDate)
	strGetTime = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
Public Function strGetDate(ByRef dDate)
	strGetDate = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
Public Function GetDateNum(ByRef dDate)
	GetDateNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate)
	strGetTimeM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate)
	strGetYM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
Public Function strGetTimeHN(ByRef dDate)
	strGetTimeHN = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
Public Function strGetTimeDHMS(ByRef intTimeS)
	strGetTimeDHMS = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
Public Function GetRandNum(ByRef intNum)
	GetRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
	GetStrRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End Function
Public Function CreateSerial()
	CreateSerial = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
	EnSunCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
	DeSytavexKeyCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
	gotTopic = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End Function
''' <summary>
''' GetTabField is the call HtmlShop_Page_Init uses. It receives a table name, a full WHERE clause
''' string and a field name, and returns whatever the global helper returns.
''' </summary>
Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
	GetTabField = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End Function
Public Function GetAllSortID(ByRef intClassID)
	GetAllSortID = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
Public Function ReplaceGLable(ByRef strCode)
	ReplaceGLable = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
Public Function GetGlobalSub(ByRef intNum)
	GetGlobalSub = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
	GetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End Function
Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
	SeoGetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL)
	AbsoluteURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
	GetStr1D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End Function
Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
	GetStr2D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End Function
''' <summary>
''' GetAuctionRec is the only wrapper routed to ASPX_System_FunctionSystem.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
	GetAuctionRec = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
''' <summary>
''' ReplaceBadChar is the only wrapper routed to ASPX_System_CheckAdmin rather than through
''' ASPX_System_Conn.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
	ReplaceBadChar = Me.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
''' <summary>
''' Holds the page itself once Page_Load has run. HtmlShop_InitIncludeFiles copies it into each
''' helper.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' These are untyped Object fields. Of them, only MsgID is set in this class: HtmlShop_Page_Init
''' fills it from the request and may reset it to 0.
''' </summary>
Public BKcolor,BTcolor,BJcolor,JScolor1,JScolor2,Lcolor,MsgID
''' <summary>
''' The form of the automatic message MsgID (on or off, subject, text, also by e-mail), posting to
''' MessageSet, which stores it.
''' </summary>
Public Sub HtmlShop_Page_Init()
	' k receives the stored setting split on "|||". Index 0 is the on flag, 1 the subject, 2 the
	' message text and 3 the mail flag.
	Dim k
	' The HttpRequest indexer searches the query string, form, cookies and server variables in
	' turn. A missing MsgID yields Nothing.
	MsgID = Request("MsgID")
	' Nothing or non-numeric text such as "abc" fails IsNumeric, so it becomes 0 and the form
	' edits MsgSet0. A numeric value beyond the Long range passes this check but makes the later
	' CLng calls throw an OverflowException.
	If Not IsNumeric(MsgID) Then MsgID = 0
	' Opens the shared connection just for the one lookup on the next line.
	OpenConn()
	' CLng turns MsgID into a whole number before it is joined into the WHERE text. For example,
	' "3" gives Name='MsgSet3', and "2.5" rounds to even, giving Name='MsgSet2'. The twelve
	' appended pipes guarantee at least five parts, so k(0) to k(3) always exist. An empty value
	' splits into five empty parts. "1|||Hi|||Body|||0" splits to "1", "Hi", "Body", "0" and four
	' empty parts.
	k = Split(GetTabField("HtmlShop_Config", "WHERE Name='MsgSet" & CLng(MsgID) & "'", "Value") & "||||||||||||", "|||")
	' The connection is closed before any output is written; the form below uses only the already
	' split array k.
	CloseConn()
	' Writes a complete HTML document directly to the response. The hidden HtmlShop_Action=Save
	' and MsgID fields tell MessageSet.aspx what to store and under which number. Each checkbox is
	' pre-checked only when its field is exactly "1". Subject and text go through
	' Server.HtmlEncode, so stored quotes or angle brackets cannot end the value attribute or the
	' textarea early. The {$...} tag list is static text for the admin, and this page does not
	' substitute those tags.
	Response.Write("<html><head><meta charset=""utf-8""><title>修改自动消息</title></head><body><h3>修改自动消息 " & CLng(MsgID) & "</h3><form method=""post"" action=""MessageSet.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Save""><input type=""hidden"" name=""MsgID"" value=""" & CLng(MsgID) & """>" & _
		"<p><label><input type=""checkbox"" name=""MsgONOFF"" value=""1""" & IIf(k(0) = "1", " checked", "") & ">开启</label> <label><input type=""checkbox"" name=""MsgMail"" value=""1""" & IIf(k(3) = "1", " checked", "") & ">同时发邮件</label></p>" & _
		"<p>标题 <input name=""MsgSubject"" size=""50"" value=""" & Server.HtmlEncode(k(1)) & """></p><p><textarea name=""tempMsg"" rows=""8"" cols=""60"">" & Server.HtmlEncode(k(2)) & "</textarea></p>" & _
		"<p>可用标签：{$UserName} 会员名，{$WebName} 网站名称，{$WebUrl} 网址，{$Date} 日期</p><p><input type=""submit"" value=""保存""></p></form></body></html>")
End Sub
End Class
