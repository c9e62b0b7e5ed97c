Partial Public Class _System_NewsAdd
Inherits System.Web.UI.Page

''' <summary>
''' Shared and read-only, so every instance and any caller without an instance sees the same value.
''' The return type is Object, so callers get a late-bound value rather than a typed String.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0() As Object
    Get
        Return ""
    End Get
End Property
''' <summary>
''' Like QShopWebCode0, this is shared, read-only and typed Object. Every caller, with or without a
''' page instance, gets the same late-bound value from it.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1() As Object
    Get
        Return ""
    End Get
End Property

''' <summary>
''' Declared without a type, so it is Object. Page_Load sets it to this page before any helper is
''' created, and HtmlShop_InitIncludeFiles hands it to each helper.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Web Forms builds a new page object per request, so these four helpers are per request as well.
''' They stay Nothing until HtmlShop_InitIncludeFiles runs.
''' </summary>
Public ASPX_System_Conn As _System_Conn
Public ASPX_System_CheckAdmin As _System_CheckAdmin
Public ASPX_System_HtmlConfig As _System_HtmlConfig
''' <summary>
''' HtmlShop_Page_Init calls SelectColor on this helper to build the title-colour picker. Page_Load
''' runs HtmlShop_InitIncludeFiles before HtmlShop_Page_Init, which is what guarantees this field is
''' set by then.
''' </summary>
Public ASPX_System_Color As _System_Color

''' <summary>
''' Creates the helpers in a fixed order: connection, admin check, static-page config, colour. Each
''' helper gets the host object before its own HtmlShop_InitIncludeFiles call, so its init can
''' already reach the page. Setting the page's HtmlShop_Host_Class_Object later is not passed on by
''' this method.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
 ' Every pass-through property and routine below, except htmll, CreateFolder and ReplaceBadChar,
 ' reads through this helper. If creating or initialising it fails, none of them work.
 ASPX_System_Conn = New _System_Conn
 ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_Conn.HtmlShop_InitIncludeFiles()
 ASPX_System_CheckAdmin = New _System_CheckAdmin
 ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
 ASPX_System_HtmlConfig = New _System_HtmlConfig
 ASPX_System_HtmlConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_HtmlConfig.HtmlShop_InitIncludeFiles()
 ' The colour helper is created last. Nothing later in this method depends on it, but
 ' HtmlShop_Page_Init does, and Page_Load calls that only after this method has returned.
 ASPX_System_Color = New _System_Color
 ASPX_System_Color.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_Color.HtmlShop_InitIncludeFiles()
End Sub

''' <summary>
''' There are no Nothing checks. Calling this before HtmlShop_InitIncludeFiles, or calling it twice,
''' throws NullReferenceException on the first helper. Each helper is unloaded before its field is
''' cleared, in the same order they were created.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
 ' Nothing here catches exceptions. If unloading one helper throws, the helpers after it are
 ' neither unloaded nor cleared, and their fields keep their references.
 ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
 ASPX_System_Conn = Nothing
 ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
 ASPX_System_CheckAdmin = Nothing
 ASPX_System_HtmlConfig.HtmlShop_UnloadIncludeFiles()
 ASPX_System_HtmlConfig = Nothing
 ASPX_System_Color.HtmlShop_UnloadIncludeFiles()
 ASPX_System_Color = Nothing
End Sub

''' <summary>
''' The page keeps no copy of this value. Reads and writes go straight to ASPX_System_Conn, so they
''' throw NullReferenceException before HtmlShop_InitIncludeFiles or after
''' HtmlShop_UnloadIncludeFiles. A write is seen by anything else holding the same helper. The
''' property has no type, so values travel as late-bound Object.
''' </summary>
Public Property conn()
Get
' HtmlShop_Page_Init passes this value as the connection of every MySqlCommand it builds. The
' queries therefore run on whatever the connection helper's conn holds after OpenConn. Because the
' property is untyped, VB converts the Object to the connection type the constructor expects at
' run time.
conn = ASPX_System_Conn.conn
End Get
Set(ByVal Value)
ASPX_System_Conn.conn = Value
End Set
End Property
''' <summary>
''' Same write-through pattern as conn. Reading gives the helper's current value, and writing
''' replaces it for every other holder of that helper.
''' </summary>
Public Property connstr()
Get
connstr = ASPX_System_Conn.connstr
End Get
Set(ByVal Value)
ASPX_System_Conn.connstr = Value
End Set
End Property
Public Property db()
Get
db = ASPX_System_Conn.db
End Get
Set(ByVal Value)
ASPX_System_Conn.db = Value
End Set
End Property
Public Property rs()
Get
' HtmlShop_Page_Init assigns a new DataTable through this setter and then reads it back through
' the getter to call Load and walk Rows. Those calls are late-bound and act on whatever object the
' helper's rs returns after the assignment.
rs = ASPX_System_Conn.rs
End Get
Set(ByVal Value)
ASPX_System_Conn.rs = Value
End Set
End Property
Public Property rs1()
Get
' HtmlShop_Page_Init keeps the news category table here. It is loaded on the same connection right
' after the news row goes into rs.
rs1 = ASPX_System_Conn.rs1
End Get
Set(ByVal Value)
ASPX_System_Conn.rs1 = Value
End Set
End Property
Public Property rs2()
Get
rs2 = ASPX_System_Conn.rs2
End Get
Set(ByVal Value)
ASPX_System_Conn.rs2 = Value
End Set
End Property
Public Property sql()
Get
sql = ASPX_System_Conn.sql
End Get
Set(ByVal Value)
ASPX_System_Conn.sql = Value
End Set
End Property
Public Property g_Key()
Get
g_Key = ASPX_System_Conn.g_Key
End Get
Set(ByVal Value)
ASPX_System_Conn.g_Key = Value
End Set
End Property
Public Property ProPrice()
Get
ProPrice = ASPX_System_Conn.ProPrice
End Get
Set(ByVal Value)
ASPX_System_Conn.ProPrice = Value
End Set
End Property
''' <summary>
''' From here to OtherPich the settings live two hops down, on
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. If any link in that chain is Nothing,
''' both get and set throw.
''' </summary>
Public Property IsSqlDataBase()
Get
' Every read or write walks ASPX_System_Conn, then ASPX_System_Function, then ASPX_System_Const
' afresh. If any link is replaced between two calls, later accesses reach the new settings object,
' not the earlier one.
IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
End Set
End Property
Public Property DEF_FSOname()
Get
DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
End Set
End Property
Public Property DEF_SQLserver()
Get
DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
End Set
End Property
Public Property DEF_SQLdatabase()
Get
DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
End Set
End Property
Public Property DEF_SQLusername()
Get
DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
End Set
End Property
Public Property DEF_SQLpassword()
Get
DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
End Set
End Property
Public Property DEF_ShopDatabase()
Get
DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
End Set
End Property
Public Property DEF_QShopWebKey()
Get
DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
End Set
End Property
Public Property DEF_KeyID()
Get
DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
End Set
End Property
Public Property EnableSiteManageCode()
Get
EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
End Set
End Property
Public Property SiteManageCode()
Get
SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
End Set
End Property
Public Property weburl()
Get
weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
End Set
End Property
Public Property HomePage()
Get
HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
End Set
End Property
Public Property HTMLname()
Get
HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
End Set
End Property
Public Property TemplateON()
Get
TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
End Set
End Property
Public Property GradeName()
Get
GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
End Set
End Property
Public Property PriceName()
Get
PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
End Set
End Property
Public Property Magazine()
Get
Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
End Set
End Property
Public Property Discount0()
Get
Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
End Set
End Property
Public Property PriceNo0()
Get
PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
End Set
End Property
Public Property PriceShow0()
Get
PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
End Set
End Property
Public Property SP()
Get
SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
End Set
End Property
Public Property epaymin()
Get
epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
End Set
End Property
Public Property DepositOutMin()
Get
DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
End Set
End Property
Public Property epay_key()
Get
epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
End Set
End Property
Public Property epay_v_mid()
Get
epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
End Set
End Property
Public Property alipay_key()
Get
alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
End Set
End Property
Public Property alipay_email()
Get
alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
End Set
End Property
Public Property alipay_yck()
Get
alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
End Set
End Property
Public Property alipay_partner()
Get
alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
End Set
End Property
Public Property HDFKcity()
Get
HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
End Set
End Property
Public Property HDFKcityAll()
Get
HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
End Set
End Property
Public Property lookpage()
Get
lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
End Set
End Property
Public Property looknewspage()
Get
looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
End Set
End Property
Public Property PnoNews()
Get
PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
End Set
End Property
Public Property ClassSeoFolder()
Get
ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
End Set
End Property
Public Property ProductFolder()
Get
ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
End Set
End Property
Public Property NewFolder()
Get
NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
End Set
End Property
Public Property OtherHtmlName()
Get
OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
End Set
End Property
Public Property NewProHtmlName()
Get
NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
End Set
End Property
Public Property ClassSeoISPY()
Get
ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
End Set
End Property
Public Property ClassSeoOK()
Get
ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
End Set
End Property
Public Property LookPic()
Get
LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
End Set
End Property
Public Property LookPicture()
Get
LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
End Set
End Property
Public Property OtherPicw()
Get
OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
End Set
End Property
Public Property OtherPich()
Get
OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
End Set
End Property
''' <summary>
''' From here to DEF_tempCookies the values come from ASPX_System_Conn.ASPX_System_SetCookies, not
''' from the settings object above.
''' </summary>
Public Property MyHost()
Get
' This is also two hops, but through ASPX_System_SetCookies on the connection helper. If that
' member is Nothing, both get and set throw NullReferenceException, even when ASPX_System_Conn
' itself is set.
MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
End Set
End Property
Public Property DEF_shopCookies()
Get
DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
End Set
End Property
Public Property DEF_CartCookies()
Get
DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
End Set
End Property
Public Property DEF_shopsession()
Get
DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
End Set
End Property
Public Property DEF_CommendCookies()
Get
DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
End Set
End Property
Public Property DEF_HitCookies()
Get
DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
End Set
End Property
Public Property DEF_POPerCookies()
Get
DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
End Set
End Property
Public Property DEF_BrowseCookies()
Get
DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
End Set
End Property
Public Property servName()
Get
servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
End Set
End Property
Public Property Csbefore()
Get
Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
End Set
End Property
Public Property DEF_AdminCookies()
Get
DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
End Set
End Property
Public Property DEF_Adminsession()
Get
DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
End Set
End Property
Public Property DEF_Adminrank()
Get
DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
End Set
End Property
Public Property DEF_tempCookies()
Get
DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set(ByVal Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
End Set
End Property
''' <summary>
''' Only forwards. Whether a connection is open afterwards is decided by the connection helper.
''' </summary>
Public Sub OpenConn()
' HtmlShop_Page_Init calls this once, before it decides whether to save or load. It calls
' CloseConn before the redirect on the save path and after both queries on the load path.
ASPX_System_Conn.OpenConn
End Sub
Public Sub CloseConn()
ASPX_System_Conn.CloseConn
End Sub
Public Function CheckSytavexHtmlShop()
CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
End Function
''' <summary>
''' From here on the routines only forward to a helper. Parameters are ByRef and are passed on
''' ByRef, so if a helper reassigns an argument, the caller's variable changes too.
''' </summary>
Public Function Checkfile(ByRef Filepath)
' Passing a variable lets a reassignment inside the helper flow back to the caller. VB also copies
' a reassigned value back into a property passed as the argument. An expression such as a literal
' or a concatenation gets a temporary instead, so no change comes back from it.
Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
Public Function ReadText(ByRef Fileurl, ByRef Charset)
ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
End Function
Public Function getEnglish(ByRef HtmlShop_Str)
getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function
Public Function pinyin(ByRef chinese)
pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
Public Function ReplaceConstChar(ByRef strChar)
ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function
Public Function getFileContents(ByRef strIncludeFile)
getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function
Public Function setFileContents(ByRef strIncludeFile,ByRef text)
setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
End Function
Public Function opFileExist(ByRef strFilePathName)
opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
Public Function opPathExist(ByRef strFilePath)
opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
Public Function CreateTxtFile(ByRef strFilePathName)
CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function
Public Function CreateDIR(ByRef LocalPath)
CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function
Public Function getHTTPPage(ByRef Path)
getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function
Public Function GetBody(ByRef url)
GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
Public Function BytesToBstr(ByRef body,ByRef Cset)
BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function
Public Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
End Function
Public Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
End Function
Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
End Function
Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
End Function
Public Function UpdateClassProNum()
UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
' HtmlShop_Page_Init calls this with its blank-title message, right after CloseConn, on the same
' single line that checks the title.
MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' From SafeRequest to GetStr2D the target is ASPX_System_FunctionGlobal, one level below
''' ASPX_System_Function.
''' </summary>
Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
Public Function disHTMLEncode2(ByRef fString)
disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString)
HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString)
dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
Public Function strGetTime(ByRef dDate)
strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
Public Function strGetDate(ByRef dDate)
strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
Public Function GetDateNum(ByRef dDate)
GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate)
strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate)
strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
Public Function strGetTimeHN(ByRef dDate)
strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
Public Function strGetTimeDHMS(ByRef intTimeS)
strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
Public Function GetRandNum(ByRef intNum)
GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
End Function
Public Function CreateSerial()
CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
End Function
Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
End Function
Public Function GetAllSortID(ByRef intClassID)
GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
Public Function ReplaceGLable(ByRef strCode)
ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
Public Function GetGlobalSub(ByRef intNum)
GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function
Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL)
AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
End Function
Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
End Function
''' <summary>
''' Goes to ASPX_System_FunctionSystem, a different member from the ASPX_System_FunctionGlobal used
''' above.
''' </summary>
Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
End Function
''' <summary>
''' htmll and CreateFolder go to the static-page helper, not the connection helper. They therefore
''' need ASPX_System_HtmlConfig, rather than ASPX_System_Conn, to be set up.
''' </summary>
Public Function htmll(ByRef mulu,ByRef htmlmulu,ByRef FileName,ByRef filefrom,ByRef vena,ByRef venb,ByRef venc,ByRef vend)
htmll = ASPX_System_HtmlConfig.htmll(mulu,htmlmulu,FileName,filefrom,vena,venb,venc,vend)
End Function
Public Function CreateFolder(ByRef FolderName)
CreateFolder = ASPX_System_HtmlConfig.CreateFolder(FolderName)
End Function
''' <summary>
''' Goes through the ASPX_System_CheckAdmin reached from ASPX_System_HtmlConfig, not through this
''' page's own ASPX_System_CheckAdmin field.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
ReplaceBadChar = ASPX_System_HtmlConfig.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

''' <summary>
''' Shared, so one list serves every instance of this page in the application domain, across
''' concurrent requests. A WeakReference entry does not keep a finished page alive. Once the garbage
''' collector reclaims the page, that entry's Target returns Nothing.
''' </summary>
Private Shared HtmlShop_Instances As New List(Of WeakReference)
''' <summary>
''' These fields have no type, so each is Object. They start as Nothing on every request because
''' each request gets a new page instance.
''' </summary>
Public i
''' <summary>
''' HtmlShop_Page_Init sets this from Val, so after that method runs it holds a Double. It is 0 when
''' the request carries no usable id, and the page treats 0 as a new news item.
''' </summary>
Public newsid 
Public ClassSeo 
Public SytavexShopXML
Public AdminUserName
Public AdminLoginCount
Public AdminUserFlag
Public AdminLoginCode
Public fso
Public SeoClassFolder
''' <summary>
''' Unlike classid, title and content, which are locals in HtmlShop_Page_Init, the title colour
''' lives in this page field. That method fills it from the loaded row, or leaves the default it
''' sets, and then passes it to SelectColor.
''' </summary>
Public TitleColor

''' <summary>
''' Order matters. The host reference must be set before HtmlShop_InitIncludeFiles hands it to the
''' helpers, and HtmlShop_Page_Init runs last so it can use the helpers and the pass-through
''' members. This runs on every request, postbacks included, since nothing here checks IsPostBack.
''' </summary>
Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
    HtmlShop_Host_Class_Object = Me
    HtmlShop_InitIncludeFiles()
    HtmlShop_Page_Init()
End Sub

    ''' <summary>
    ''' Constructors for different requests can run at the same time on different threads. List(Of
    ''' T).Add is not thread-safe, so the lock makes the additions happen one at a time.
    ''' </summary>
    Public Sub New()
        ' The lock is taken on the shared list object itself. Other code that reads or changes
        ' HtmlShop_Instances must lock the same object to stay in step with these additions.
        SyncLock HtmlShop_Instances
            ' The constructor runs before Page_Load and any other page event. The page is
            ' therefore listed even if helper setup or HtmlShop_Page_Init later throws during the
            ' request.
            HtmlShop_Instances.Add(New WeakReference(Me))
        End SyncLock
    End Sub

''' <summary>
''' One news item (newsid, none for a new one): its category, title, title colour and content;
''' Action Save checks the title, stores the item and goes back to the news list.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' All five locals are untyped Object, so comparisons and calls on them are resolved at run
    ' time. k serves as the row variable in both loops below.
    Dim cmd, classid, title, content, k
    ' Request searches the query string, then the form, cookies and server variables. On the post
    ' from this page's own form, whose action URL has no query string, the hidden newsid field
    ' supplies the id. Val reads a leading number: "12" gives 12, "12abc" gives 12, and "abc" or a
    ' missing value gives 0.
    newsid = Val(Request("newsid"))
    ' The connection is opened before the Save check because both branches, the save and the load,
    ' run commands on conn.
    OpenConn()
    ' Only a posted Action of Save leads to a write. A plain GET, or a post without that value,
    ' falls through to loading and showing the form.
    If Request.Form("Action") = "Save" Then
        ' Trim runs first, so a title of only spaces counts as blank. In a single-line If, every
        ' statement after Then belongs to the condition, so CloseConn and MessageError both run
        ' only when the title is blank.
        If Trim(Request.Form("title")) = "" Then CloseConn() : MessageError("请填写新闻标题。")
        ' newsid picks the statement: 5 gives the UPDATE with WHERE newsid=@id bound to 5, and 0
        ' gives the INSERT. Both texts take all user values as parameters. CStr turns IIf's Object
        ' result into the String the MySqlCommand constructor needs.
        cmd = New MySqlConnector.MySqlCommand(CStr(IIf(newsid > 0, "UPDATE HtmlShop_News SET classid=@classid, title=@title, TitleColor=@color, content=@content WHERE newsid=@id", "INSERT INTO HtmlShop_News (classid, title, TitleColor, content) VALUES (@classid, @title, @color, @content)")), conn)
        ' Val again, so a missing or non-numeric classid is stored as 0, and "7x" is stored as 7.
        ' The parameter value is a Double.
        cmd.Parameters.AddWithValue("@classid", Val(Request.Form("classid")))
        ' The title is stored trimmed, the same way the blank check above saw it. Leading and
        ' trailing spaces never reach the table.
        cmd.Parameters.AddWithValue("@title", Trim(Request.Form("title")))
        ' Appending an empty string turns a missing form field into an empty string rather than
        ' Nothing. The parameter then always carries a string value.
        cmd.Parameters.AddWithValue("@color", Request.Form("TitleColor") & "")
        cmd.Parameters.AddWithValue("@content", Request.Form("content") & "")
        ' This parameter is added for both statements. Only the UPDATE text contains @id, so only
        ' the UPDATE binds it.
        cmd.Parameters.AddWithValue("@id", newsid)
        ' The affected-row count is not checked. An UPDATE whose newsid matches no row changes
        ' nothing, and the flow still goes on to CloseConn and the redirect.
        cmd.ExecuteNonQuery()
        CloseConn()
        ' The one-argument Redirect ends the response. After a save, the load and render code
        ' below does not run.
        Response.Redirect("NewsList.aspx")
    End If
    ' This runs for a GET and for any post without Action Save. With newsid 0, the form starts
    ' from the defaults set below unless a row with newsid 0 exists.
    cmd = New MySqlConnector.MySqlCommand("SELECT classid, title, TitleColor, content FROM HtmlShop_News WHERE newsid=@id", conn)
    cmd.Parameters.AddWithValue("@id", newsid)
    ' The table is stored through the rs pass-through, so it lands on the connection helper. Load
    ' fills it from the reader, late-bound on that Object.
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    ' A second command runs on the same open connection. Sorting by follows, then classid, sets
    ' the order of the options in the category drop-down.
    cmd = New MySqlConnector.MySqlCommand("SELECT classid, ClassName FROM HtmlShop_NewsClass ORDER BY follows, classid", conn)
    rs1 = New System.Data.DataTable()
    rs1.Load(cmd.ExecuteReader())
    ' Both tables are filled by this point, so the rendering below needs no open connection.
    CloseConn()
    ' These defaults cover a new item, or an id with no row. TitleColor here is the page field;
    ' the other three are locals.
    classid = 0 : title = "" : TitleColor = "" : content = ""
    ' Each row overwrites the values before it, so with several rows the last one wins. With no
    ' rows the defaults above stay in place.
    For Each k In rs.Rows
        classid = k("classid") : title = k("title") : TitleColor = k("TitleColor") : content = k("content")
    Next
    ' The hidden Action and newsid fields make the submit come back to this page as a save of the
    ' same item. newsid 5 posts back 5 and becomes an UPDATE; 0 becomes an INSERT. newsid is
    ' written without encoding, but it is a number produced by Val.
    Response.Write("<html><head><meta charset=""utf-8""><title>添加/修改新闻</title></head><body><h3>添加/修改新闻</h3><form method=""post"" action=""_System_NewsAdd.aspx"">" & _
        "<input type=""hidden"" name=""Action"" value=""Save""><input type=""hidden"" name=""newsid"" value=""" & newsid & """><p>分类 <select name=""classid"">")
    ' Each row of rs1 becomes one option. Its value is the classid the save branch later reads
    ' from Request.Form("classid").
    For Each k In rs1.Rows
        ' The option whose classid equals the loaded one is marked selected. For a new item
        ' classid is 0, so when no category has id 0 nothing is marked and the browser shows the
        ' first option. ClassName is HTML-encoded, while classid is written as it stands.
        Response.Write("<option value=""" & k("classid") & """" & IIf(k("classid") = classid, " selected", "") & ">" & Server.HtmlEncode(k("ClassName")) & "</option>")
    Next
    ' Title and content are HTML-encoded, so quotes or markup in stored text cannot end the value
    ' attribute or the textarea early. SelectColor's return is inserted as it stands. Its field
    ' name TitleColor is the one the save branch reads back.
    Response.Write("</select></p><p>标题 <input name=""title"" size=""60"" value=""" & Server.HtmlEncode(title) & """> " & ASPX_System_Color.SelectColor("TitleColor", TitleColor) & "</p>" & _
        "<p><textarea name=""content"" rows=""15"" cols=""80"">" & Server.HtmlEncode(content) & "</textarea></p><p><input type=""submit"" value=""保存""></p></form></body></html>")
End Sub
End Class
