Option Explicit On 
Option Strict On

Partial Public Class _System_Comments
Inherits System.Web.UI.Page
''' <summary>
''' Code-behind for the product comments page. It owns two helpers, a connection helper and an
''' admin-check helper, and the many properties and functions below simply pass through to them.
''' This field is set to the page itself in Page_Load and is handed to each helper before that
''' helper initializes.
''' </summary>
Public HtmlShop_Host_Class_Object As Object
''' <summary>
''' Holds this page's own file name, so it must be changed if the page file is renamed.
''' </summary>
Public Const strFileName As String="Comments.Aspx"
''' <summary>
''' Constant page size of 20 for this page. Inside the ShowPage wrapper below, the parameter of the
''' same name hides this constant, so there the caller's value is used instead.
''' </summary>
Public Const MaxPerPage As Integer=20
Public HtmlShop_Action As Object
''' <summary>
''' Set to a fixed message in HtmlShop_Page_Init and written only when the current page's query
''' returns no rows. Being Object, it goes through CStr before it is concatenated, as Option Strict
''' On requires.
''' </summary>
Public msgNothing As Object
''' <summary>
''' TitleNo, TitleYes and TitleAll get fixed texts at the start of HtmlShop_Page_Init on every
''' request and are then used as the texts of the three filter links. Read before that method runs,
''' they are Nothing.
''' </summary>
Public TitleNo As Object
Public TitleYes As Object
Public TitleAll As Object
''' <summary>
''' Late-bound Object, like the other page fields here. Inside ShowPageNav the parameter named page
''' hides this field.
''' </summary>
Public page As Object
''' <summary>
''' Receives the raw ExecuteScalar result of the COUNT query, boxed as Object with whatever numeric
''' type the provider returns. It is handed to ShowPage as its total without conversion. The list
''' query's LIMIT does not affect it, so it counts every comment that matches the current filter,
''' not just the rows on this page.
''' </summary>
Public totalPut As Object
Public SytavexShopXML As Object
Public AdminUserName As Object
Public AdminLoginCount As Object
Public AdminUserFlag As Object
Public AdminLoginCode As Object
''' <summary>
''' Created in HtmlShop_InitIncludeFiles and set back to Nothing in HtmlShop_UnloadIncludeFiles.
''' Every pass-through member from conn down to GetAuctionRec reads through this field, so any of
''' them used outside that window throws NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' Used only by ReplaceBadChar. It has the same lifetime as ASPX_System_Conn.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Shared, so it can be read on the class without an instance and before the helpers are built.
''' Every read returns the same empty String, typed as Object.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0() As Object
Get
	Return ""
End Get
End Property
''' <summary>
''' Behaves exactly like QShopWebCode0.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1() As Object
Get
	Return ""
End Get
End Property
''' <summary>
''' Builds both helpers, connection first. Each helper gets the host object before its own init
''' runs, so HtmlShop_Host_Class_Object must already be set when this is called. Calling it again
''' replaces both helpers with new ones, and the old ones are not unloaded.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
	' If the connection helper's constructor or init throws, the lines below never run.
	' ASPX_System_CheckAdmin then stays Nothing on a first call, or keeps the previous helper on a
	' repeat call.
	ASPX_System_Conn=New _System_Conn()
	ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
	ASPX_System_Conn.HtmlShop_InitIncludeFiles()
	' Built only after ASPX_System_Conn is stored and initialized, so anything this helper's init
	' reads from the page through the host object already finds the connection helper in place.
	ASPX_System_CheckAdmin=New _System_CheckAdmin()
	ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
	ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Unloads each helper and then drops it. There is no Nothing check, so calling this before
''' HtmlShop_InitIncludeFiles, or calling it twice, throws NullReferenceException on the first line.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
	' Cleared only after the helper's own unload returns. If that unload throws, this field keeps
	' its reference and the admin-check helper below is never unloaded.
	ASPX_System_Conn=Nothing
	ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
	ASPX_System_CheckAdmin=Nothing
End Sub
''' <summary>
''' The order is required. The host object is set first so each helper receives the page. The
''' helpers are built before HtmlShop_Page_Init so that page building can use the pass-through
''' members.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
	HtmlShop_Host_Class_Object=Me
	HtmlShop_InitIncludeFiles()
	' Runs on every request, postbacks included, because no IsPostBack test is made. The whole
	' response body is written inside this call.
	HtmlShop_Page_Init()
End Sub
''' <summary>
''' The connection and recordset properties from here to ProPrice store their values in the
''' connection helper, not on the page. A value set here is therefore what the helper reads, and it
''' is lost when the helper is unloaded.
''' </summary>
Public Property conn() As Object
Get
	' CObj only types the value as Object, so callers must cast it back. HtmlShop_Page_Init does
	' this with CType to MySqlConnector.MySqlConnection, which throws InvalidCastException if the
	' helper holds any other type.
	Return CObj(ASPX_System_Conn.conn)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.conn=CObj(Value)
End Set
End Property
Public Property connstr() As Object
Get
	Return CObj(ASPX_System_Conn.connstr)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.connstr=CObj(Value)
End Set
End Property
Public Property db() As Object
Get
	Return CObj(ASPX_System_Conn.db)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.db=CObj(Value)
End Set
End Property
''' <summary>
''' HtmlShop_Page_Init reads its rows into a local DataTable, not into rs, rs1 or rs2, so these keep
''' whatever the helper holds.
''' </summary>
Public Property rs() As Object
Get
	Return CObj(ASPX_System_Conn.rs)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.rs=CObj(Value)
End Set
End Property
Public Property rs1() As Object
Get
	Return CObj(ASPX_System_Conn.rs1)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.rs1=CObj(Value)
End Set
End Property
Public Property rs2() As Object
Get
	Return CObj(ASPX_System_Conn.rs2)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.rs2=CObj(Value)
End Set
End Property
''' <summary>
''' HtmlShop_Page_Init builds its SQL text directly in local commands and neither reads nor sets
''' this property.
''' </summary>
Public Property sql() As Object
Get
	Return CObj(ASPX_System_Conn.sql)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.sql=CObj(Value)
End Set
End Property
Public Property g_Key() As Object
Get
	Return CObj(ASPX_System_Conn.g_Key)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.g_Key=CObj(Value)
End Set
End Property
Public Property ProPrice() As Object
Get
	Return CObj(ASPX_System_Conn.ProPrice)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ProPrice=CObj(Value)
End Set
End Property
''' <summary>
''' Site settings from here to OtherPich go through the chain
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. A Nothing at any step in that chain
''' throws NullReferenceException, on both get and set.
''' </summary>
Public Property IsSqlDataBase() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=CObj(Value)
End Set
End Property
Public Property DEF_FSOname() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=CObj(Value)
End Set
End Property
Public Property DEF_SQLserver() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=CObj(Value)
End Set
End Property
Public Property DEF_SQLdatabase() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=CObj(Value)
End Set
End Property
Public Property DEF_SQLusername() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=CObj(Value)
End Set
End Property
Public Property DEF_SQLpassword() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=CObj(Value)
End Set
End Property
Public Property DEF_ShopDatabase() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=CObj(Value)
End Set
End Property
Public Property DEF_QShopWebKey() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=CObj(Value)
End Set
End Property
Public Property DEF_KeyID() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=CObj(Value)
End Set
End Property
Public Property EnableSiteManageCode() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=CObj(Value)
End Set
End Property
Public Property SiteManageCode() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=CObj(Value)
End Set
End Property
Public Property weburl() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=CObj(Value)
End Set
End Property
Public Property HomePage() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=CObj(Value)
End Set
End Property
Public Property HTMLname() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=CObj(Value)
End Set
End Property
Public Property TemplateON() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=CObj(Value)
End Set
End Property
''' <summary>
''' Unlike most setters, this one casts to Object(). Assigning anything other than an object array,
''' or Nothing, throws InvalidCastException. PriceName and Magazine follow the same rule.
''' </summary>
Public Property GradeName() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
End Get
Set(ByVal Value As Object)
	' CType to Object() is a reference cast, not a conversion. A String() passes because of array
	' covariance, while an Integer() or a single String throws InvalidCastException.
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=CType(Value, Object())
End Set
End Property
Public Property PriceName() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=CType(Value, Object())
End Set
End Property
Public Property Magazine() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=CType(Value, Object())
End Set
End Property
Public Property Discount0() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=CObj(Value)
End Set
End Property
Public Property PriceNo0() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=CObj(Value)
End Set
End Property
Public Property PriceShow0() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=CObj(Value)
End Set
End Property
Public Property SP() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=CObj(Value)
End Set
End Property
Public Property epaymin() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=CObj(Value)
End Set
End Property
Public Property DepositOutMin() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=CObj(Value)
End Set
End Property
Public Property epay_key() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=CObj(Value)
End Set
End Property
Public Property epay_v_mid() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=CObj(Value)
End Set
End Property
Public Property alipay_key() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=CObj(Value)
End Set
End Property
Public Property alipay_email() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=CObj(Value)
End Set
End Property
Public Property alipay_yck() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=CObj(Value)
End Set
End Property
Public Property alipay_partner() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=CObj(Value)
End Set
End Property
Public Property HDFKcity() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=CObj(Value)
End Set
End Property
Public Property HDFKcityAll() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=CObj(Value)
End Set
End Property
Public Property lookpage() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=CObj(Value)
End Set
End Property
Public Property looknewspage() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=CObj(Value)
End Set
End Property
Public Property PnoNews() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=CObj(Value)
End Set
End Property
Public Property ClassSeoFolder() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=CObj(Value)
End Set
End Property
Public Property ProductFolder() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=CObj(Value)
End Set
End Property
Public Property NewFolder() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=CObj(Value)
End Set
End Property
Public Property OtherHtmlName() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=CObj(Value)
End Set
End Property
Public Property NewProHtmlName() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=CObj(Value)
End Set
End Property
Public Property ClassSeoISPY() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=CObj(Value)
End Set
End Property
Public Property ClassSeoOK() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=CObj(Value)
End Set
End Property
Public Property LookPic() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=CObj(Value)
End Set
End Property
Public Property LookPicture() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=CObj(Value)
End Set
End Property
Public Property OtherPicw() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=CObj(Value)
End Set
End Property
Public Property OtherPich() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=CObj(Value)
End Set
End Property
''' <summary>
''' Cookie and session names from here to DEF_tempCookies go through
''' ASPX_System_Conn.ASPX_System_SetCookies, so that member must be set as well.
''' </summary>
Public Property MyHost() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.MyHost=CObj(Value)
End Set
End Property
Public Property DEF_shopCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=CObj(Value)
End Set
End Property
Public Property DEF_CartCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=CObj(Value)
End Set
End Property
Public Property DEF_shopsession() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=CObj(Value)
End Set
End Property
Public Property DEF_CommendCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=CObj(Value)
End Set
End Property
Public Property DEF_HitCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=CObj(Value)
End Set
End Property
Public Property DEF_POPerCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=CObj(Value)
End Set
End Property
Public Property DEF_BrowseCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=CObj(Value)
End Set
End Property
Public Property servName() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.servName)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.servName=CObj(Value)
End Set
End Property
Public Property Csbefore() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=CObj(Value)
End Set
End Property
Public Property DEF_AdminCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=CObj(Value)
End Set
End Property
Public Property DEF_Adminsession() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=CObj(Value)
End Set
End Property
Public Property DEF_Adminrank() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=CObj(Value)
End Set
End Property
Public Property DEF_tempCookies() As Object
Get
	Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
End Get
Set(ByVal Value As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=CObj(Value)
End Set
End Property
''' <summary>
''' Delegates to the connection helper. Whether a connection is already open is not checked here.
''' </summary>
Public Sub OpenConn()
	ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
	' HtmlShop_Page_Init calls this only after DataTable.Load has read every row, so the rows it
	' writes afterward no longer need the connection.
	ASPX_System_Conn.CloseConn()
End Sub
Public Function CheckSytavexHtmlShop() As Object
	' No CObj here. Under Option Strict every return type widens to Object implicitly, so the
	' result is the same as in the wrappers that do use CObj.
	Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' All wrapper arguments are declared ByRef and are passed on as they are. A change the helper
''' makes to an argument reaches the caller's variable only if the helper's own parameter is also
''' ByRef.
''' </summary>
Public Function Checkfile(ByRef Filepath As Object) As Object
	' Option Strict On forbids passing an Object argument to a narrower parameter, whether ByRef
	' or ByVal. This line and the other forwarding lines therefore compile only because the
	' helper's parameters accept Object, so the arguments reach the helper still late-bound.
	Return CObj(ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath))
End Function
Public Function ReadText(ByRef Fileurl As Object,ByRef Charset As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset))
End Function
Public Function getEnglish(ByRef HtmlShop_Str As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function
Public Function pinyin(ByRef chinese As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
Public Function ReplaceConstChar(ByRef strChar As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar))
End Function
Public Function getFileContents(ByRef strIncludeFile As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile))
End Function
Public Function setFileContents(ByRef strIncludeFile As Object,ByRef text As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text))
End Function
Public Function opFileExist(ByRef strFilePathName As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
Public Function opPathExist(ByRef strFilePath As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
Public Function CreateTxtFile(ByRef strFilePathName As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName))
End Function
Public Function CreateDIR(ByRef LocalPath As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath))
End Function
Public Function getHTTPPage(ByRef Path As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path))
End Function
Public Function GetBody(ByRef url As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.GetBody(url))
End Function
Public Function BytesToBstr(ByRef body As Object,ByRef Cset As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset))
End Function
Public Function URLtoHTML(ByRef strPageURL As Object,ByRef strTargetPathFile As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile))
End Function
''' <summary>
''' The parameter page hides the page field of the same name, so the field is neither read nor
''' changed by this call.
''' </summary>
Public Function ShowPageNav(ByRef pages As Object,ByRef page As Object,ByRef pno As Object,ByRef total As Object,ByRef strlink As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink))
End Function
Public Function ShowPageNav1(ByRef intTotalNum As Object,ByRef intPerPageNum As Object,ByRef intCurrentPage As Object,ByRef strLink As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink))
End Function
Public Function SelectProClass(ByRef strSname As Object,ByRef intSelectedID As Object,ByRef strDispID0 As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0))
End Function
Public Function BatchSelectProClass(ByRef strSname As Object,ByRef intSelectedID As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID))
End Function
Public Function UpdateClassProNum() As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum())
End Function
Public Function ShowActionMsg(ByRef strMsgTitle As Object,ByRef strMsg As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg))
End Function
Public Function AutoConfirm(ByRef intDays As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays))
End Function
''' <summary>
''' The MaxPerPage argument, not the class constant, is what gets forwarded. Pass the constant
''' explicitly if the page size of 20 is wanted.
''' </summary>
Public Function ShowPage(ByRef sfilename As Object,ByRef totalnumber As Object,ByRef MaxPerPage As Object,ByRef ShowTotal As Object,ByRef ShowAllPages As Object,ByRef strUnit As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit))
End Function
Public Function JoinChar(ByRef strUrl As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl))
End Function
Public Function Savefile(ByRef File_Body As Object,ByRef File_Name As Object,ByRef Cset As Object) As Object
	Return CObj(ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset))
End Function
Public Function MessageError(ByRef ErrorContent As Object) As Object
	' Returned without CObj, like CheckSytavexHtmlShop, with the same effect.
	Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' Forwards to ASPX_System_FunctionGlobal, one level below ASPX_System_Function. This wrapper and
''' the ones through GetStr2D need that member to be set as well.
''' </summary>
Public Function SafeRequest(ByRef ParaName As Object,ByRef ParaType As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
End Function
Public Function FormatSQL(ByRef strChar As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
Public Function disHTMLEncode2(ByRef fString As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString As Object) As Object
	' HtmlShop_Page_Init passes each comment's content through this wrapper and writes the
	' returned text into the page as is, while the other columns go through Server.HtmlEncode. A
	' change here changes how every listed comment body is rendered.
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
Public Function strGetTime(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
Public Function strGetDate(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
Public Function GetDateNum(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
Public Function strGetTimeHN(ByRef dDate As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
Public Function strGetTimeDHMS(ByRef intTimeS As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
Public Function GetRandNum(ByRef intNum As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
Public Function GetStrRandNum(ByRef intTotal As Object,ByRef intNum As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
End Function
Public Function CreateSerial() As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str As Object,ByRef strlen As Object,ByRef strend As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
End Function
Public Function GetTabField(ByRef TabName As Object,ByRef StrLimit As Object,ByRef FieldName As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
End Function
Public Function GetAllSortID(ByRef intClassID As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
Public Function ReplaceGLable(ByRef strCode As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
Public Function GetGlobalSub(ByRef intNum As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
Public Function GetRealURL(ByRef strURL As Object,ByRef strWebPath As Object,ByRef intID As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function
Public Function SeoGetRealURL(ByRef strURL As Object,ByRef strWebPath As Object,ByRef intID As Object,ByRef ClassSeo As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX As Object,ByRef str1D As Object,ByRef intX As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
End Function
Public Function GetStr2D(ByRef strGX As Object,ByRef strGY As Object,ByRef str2D As Object,ByRef intX As Object,ByRef intY As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
End Function
''' <summary>
''' This is the only wrapper routed through ASPX_System_FunctionSystem, so it needs that member set
''' on ASPX_System_Function.
''' </summary>
Public Function GetAuctionRec(ByRef intAid As Object,ByRef intNum As Object) As Object
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
End Function
''' <summary>
''' This is the only wrapper that uses ASPX_System_CheckAdmin rather than the connection helper. It
''' fails if that helper has not been built.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar As Object) As Object
	Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
''' <summary>
''' The product comments, all (TitleAll), replied (type yes, TitleYes) or not (type no, TitleNo),
''' with paging; each with its reply form and its approve and delete buttons, which
''' _System_SaveComments.aspx saves.
''' </summary>
Public Sub HtmlShop_Page_Init()
	' strWhere starts empty. With no type value, or any value other than yes or no, both queries
	' therefore run without a WHERE clause and cover every comment. rsComment is created here but
	' filled only after the count query has run.
	Dim cmd As MySqlConnector.MySqlCommand, strWhere As String = "", k As System.Data.DataRow, rsComment As New System.Data.DataTable()
	' These four texts are reassigned on every request, so changing the wording needs only these
	' lines. Being Object fields, each is wrapped in CStr where it is written.
	TitleAll = "全部评论"
	TitleYes = "已回复评论"
	TitleNo = "未回复评论"
	msgNothing = "没有评论。"
	' Request searches the query string, form, cookies and server variables in that order, so a
	' form field or cookie named type also selects a filter. Under the default Option Compare
	' Binary the comparison is exact and case-sensitive: yes filters and YES does not. A missing
	' value is Nothing, which VB compares as an empty string, so no filter is chosen. Only one of
	' two fixed fragments ever enters the SQL text; the request value itself is never
	' concatenated.
	If Request("type") = "yes" Then strWhere = " WHERE c.reply<>''"
	' The two tests exclude each other, so at most one fragment is set. A comment whose reply is
	' NULL satisfies neither reply<>'' nor reply='' in MySQL, because any comparison with NULL is
	' unknown. Such a comment therefore appears only in the unfiltered list.
	If Request("type") = "no" Then strWhere = " WHERE c.reply=''"
	' Val reads the leading number of the text and returns 0 for an empty or missing value. CLng
	' then rounds half to even. So page=3abc gives 3, page=2.5 gives 2, and a missing, zero or
	' negative page is raised to 1 by Math.Max. There is no upper bound; a page past the end
	' returns no rows. A number outside the Long range makes CLng throw OverflowException. The
	' result is stored boxed in the page field.
	page = Math.Max(1L, CLng(Val(Request("page"))))
	' Opened before either command because both are built on the helper's conn. It is closed only
	' after the list has been read into rsComment.
	OpenConn()
	' The count uses the same strWhere as the list, so the total matches the filter being shown.
	' It reads HtmlShop_Comment alone, while the list below uses a LEFT JOIN that keeps comments
	' without a matching product row.
	cmd = New MySqlConnector.MySqlCommand("SELECT COUNT(*) FROM HtmlShop_Comment c" & strWhere, CType(conn, MySqlConnector.MySqlConnection))
	' ExecuteScalar returns the first column of the first row, which here is the single count. It
	' is stored exactly as returned.
	totalPut = cmd.ExecuteScalar()
	' Highest ids come first. LIMIT takes an offset and a row count, and both are bound as
	' parameters rather than concatenated into the text.
	cmd = New MySqlConnector.MySqlCommand("SELECT c.id, c.username, c.content, c.reply, c.state, c.AddTime, p.ProName FROM HtmlShop_Comment c LEFT JOIN HtmlShop_Product p ON p.pro_id=c.ProID" & strWhere & " ORDER BY c.id DESC LIMIT @skip, @take", CType(conn, MySqlConnector.MySqlConnection))
	' MaxPerPage here is the class constant 20, since this method has no parameter hiding it. For
	' page 3 the offset is (3 - 1) * 20 = 40, so rows 41 to 60 of the sorted result are read; page
	' 1 gives offset 0. The arithmetic is done in Long because CLng(page) is Long.
	cmd.Parameters.AddWithValue("@skip", (CLng(page) - 1) * MaxPerPage)
	' The same constant is passed to ShowPage at the end, so the navigation and the LIMIT agree on
	' the page size.
	cmd.Parameters.AddWithValue("@take", MaxPerPage)
	' DataTable.Load reads the whole result into memory. That is what lets CloseConn run before
	' any HTML is written.
	rsComment.Load(cmd.ExecuteReader())
	CloseConn()
	' Each filter link drops the page value, so switching filters always starts again at page 1.
	' The meta tag declares UTF-8 for the literal texts written here.
	Response.Write("<html><head><meta charset=""utf-8""><title>商品评论</title></head><body><h3>商品评论</h3>" & _
		"<p><a href=""Comments.Aspx"">" & CStr(TitleAll) & "</a> | <a href=""Comments.Aspx?type=yes"">" & CStr(TitleYes) & "</a> | <a href=""Comments.Aspx?type=no"">" & CStr(TitleNo) & "</a></p>")
	' Zero rows means either that no comment matches the filter or that the requested page lies
	' past the last one. The message is the same in both cases, and the navigation is still
	' written after the loop.
	If rsComment.Rows.Count = 0 Then Response.Write("<p>" & CStr(msgNothing) & "</p>")
	' Each row becomes its own table with its own form, and the comment id sits in a hidden field.
	' A click therefore posts only that row's id, its reply text, and, under the name Action, the
	' value of the button pressed: Reply, Pass or Del. The textarea is prefilled with the stored
	' reply, so pressing Pass or Del also sends that text.
	For Each k In rsComment.Rows
		' ProName, username and reply go through Server.HtmlEncode. ProName is DBNull for a
		' comment without a product row, and ToString turns that into an empty string. AddTime is
		' written with ToString, so its format follows the server's current culture. CInt on state
		' throws InvalidCastException if state is DBNull; a value of 1 shows the approved label,
		' and any other number shows the pending one.
		Response.Write("<table border=""1"" width=""100%""><tr><td><b>" & Server.HtmlEncode(k("ProName").ToString()) & "</b> " & Server.HtmlEncode(k("username").ToString()) & " " & k("AddTime").ToString() & " " & CStr(IIf(CInt(k("state")) = 1, "已审核", "待审核")) & "</td></tr>" & _
			"<tr><td>" & CStr(HTMLEncode2(k("content"))) & "</td></tr><tr><td><form method=""post"" action=""_System_SaveComments.aspx""><input type=""hidden"" name=""id"" value=""" & k("id").ToString() & """>回复：<br>" & _
			"<textarea name=""reply"" rows=""3"" cols=""60"">" & Server.HtmlEncode(k("reply").ToString()) & "</textarea> <button name=""Action"" value=""Reply"">回复</button> <button name=""Action"" value=""Pass"">审核通过</button> <button name=""Action"" value=""Del"">删除</button></form></td></tr></table>")
	Next
	' Every argument is passed ByRef, but only totalPut is a variable. The path literal, the two
	' True values, the unit text and the constant are passed as temporaries, so a helper that
	' changes its parameters can alter only totalPut. The constant 20 arrives as MaxPerPage,
	' matching the LIMIT used above, and the closing body and html tags are written after the
	' navigation.
	Response.Write(CStr(ShowPage("Comments.Aspx", totalPut, MaxPerPage, True, True, "条评论")) & "</body></html>")
End Sub
End Class
