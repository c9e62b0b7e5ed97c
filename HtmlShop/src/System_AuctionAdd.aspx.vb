Partial Public Class _System_AuctionAdd
Inherits System.Web.UI.Page
''' <summary>
''' Declared without a type, so it is Object and every call through it is late-bound. Page_Load sets
''' it to this page; until then it is Nothing.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Created anew in each Page_Load by HtmlShop_InitIncludeFiles; Nothing before that.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' Also created per Page_Load. Only ReplaceBadChar depends on it; everything else needs just the
''' connection helper.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Untyped page-level fields, so they are Object and late-bound. They stay Nothing until page code
''' assigns them.
''' </summary>
Public pid,ProName,ProNo,ProStock,ProAstate,Picture,ProPicture,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
''' <summary>
''' Builds the two helpers this page forwards to. Every property and function below goes through
''' ASPX_System_Conn. On a page where this has not run, any of them throws NullReferenceException.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
' Each call builds a new helper. A second call in the same request replaces the earlier object and
' any connection state held on it, and the forwarding properties then read the new one.
ASPX_System_Conn = New _System_Conn
' The host reference is set before the helper's own init call, so that init can already reach back
' into this page.
ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
' Called as a Sub, so any return value is dropped. ASPX_System_Conn is already set at this point,
' so members forwarding to it work if the init reaches them through the host. On a first call
' ASPX_System_CheckAdmin is still Nothing here, so ReplaceBadChar reached from this init would
' throw.
Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
' Built only after the connection helper's init has returned. Its own init, reaching back through
' the host, therefore finds ASPX_System_Conn ready.
ASPX_System_CheckAdmin = New _System_CheckAdmin
' Same order as for the connection helper: host first, then init.
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Precondition: HtmlShop_InitIncludeFiles has run; otherwise the first call here dereferences
''' Nothing and throws. Each helper is unloaded before its reference is dropped, so its own cleanup
''' still has the object to work on.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
' From here until HtmlShop_InitIncludeFiles runs again, every member that forwards to the
' connection helper throws NullReferenceException.
ASPX_System_Conn = Nothing
' ASPX_System_Conn is already Nothing by now. Anything the admin helper's unload reaches through
' the host page that forwards to the connection helper would throw.
Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin = Nothing
End Sub
''' <summary>
''' Handles Me.Load, so it runs on every request, postbacks included, and rebuilds the helpers each
''' time.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
' The page assigns itself here, before the helpers are built, because HtmlShop_InitIncludeFiles
' copies this field into each helper. If the two calls were swapped, the helpers would receive
' Nothing.
HtmlShop_Host_Class_Object = Me
' Both helpers exist from here for the rest of the request, because a fresh page object handles
' each request and nothing in this file unloads them.
Call HtmlShop_InitIncludeFiles()
' Runs after both helpers exist, so page setup can use every forwarding member of this class.
Call HtmlShop_Page_Init()
End Sub
''' <summary>
''' Shared, so it can be read without a page instance and before the helpers are initialised; it
''' never touches ASPX_System_Conn.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0
Get
' Assigning to the property name sets its return value. Being Shared and untyped, it yields an
' Object and can be read as _System_AuctionAdd.QShopWebCode0 without any instance.
QShopWebCode0 = ""
End Get
End Property
Public Shared ReadOnly Property QShopWebCode1
Get
' Same shape as QShopWebCode0: Shared, no setter and no instance state, so every read gives the
' same result.
QShopWebCode1 = ""
End Get
End Property
''' <summary>
''' The page keeps no copy of connection state. Reads and writes go straight to ASPX_System_Conn, so
''' a value set here is what the helper's own methods see, and the other way round.
''' </summary>
Public Property conn
Get
' Late-bound read. The caller gets whatever object the helper stores, with no conversion on the
' page. Reading before OpenConn returns the helper's current value, not a connection opened for
' this call.
conn = ASPX_System_Conn.conn
End Get
Set(Value)
' Assigning replaces the helper's own field. OpenConn, CloseConn and every helper method that uses
' conn then see the new value.
ASPX_System_Conn.conn = Value
End Set
End Property
Public Property connstr
Get
' A value set here lands only on the helper's field; the page keeps nothing of its own.
connstr = ASPX_System_Conn.connstr
End Get
Set(Value)
ASPX_System_Conn.connstr = Value
End Set
End Property
Public Property db
Get
' Forwarded like conn. A read returns the helper's object itself, so changes made through it are
' changes to the helper's state.
db = ASPX_System_Conn.db
End Get
Set(Value)
ASPX_System_Conn.db = Value
End Set
End Property
Public Property rs
Get
' HtmlShop_Page_Init assigns a DataTable through rs. That table is stored on the connection helper
' and is what this getter hands back afterwards.
rs = ASPX_System_Conn.rs
End Get
Set(Value)
' The setter HtmlShop_Page_Init uses. The assignment overwrites whatever the helper's rs held
' before.
ASPX_System_Conn.rs = Value
End Set
End Property
Public Property rs1
Get
' rs1 and rs2 are not used by this page's own code. They pass through for callers that need more
' than one result set at a time.
rs1 = ASPX_System_Conn.rs1
End Get
Set(Value)
ASPX_System_Conn.rs1 = Value
End Set
End Property
Public Property rs2
Get
rs2 = ASPX_System_Conn.rs2
End Get
Set(Value)
ASPX_System_Conn.rs2 = Value
End Set
End Property
Public Property sql
Get
' HtmlShop_Page_Init builds its command text inline and never sets sql, so this keeps whatever the
' helper holds.
sql = ASPX_System_Conn.sql
End Get
Set(Value)
ASPX_System_Conn.sql = Value
End Set
End Property
''' <summary>
''' Forwarded like the connection members; the page holds no value of its own.
''' </summary>
Public Property g_Key
Get
g_Key = ASPX_System_Conn.g_Key
End Get
Set(Value)
ASPX_System_Conn.g_Key = Value
End Set
End Property
Public Property ProPrice
Get
' Unlike ProName, ProNo and ProStock, which are page fields, ProPrice lives on the connection
' helper. HtmlShop_Page_Init's assignments to those three never touch the helper.
ProPrice = ASPX_System_Conn.ProPrice
End Get
Set(Value)
ASPX_System_Conn.ProPrice = Value
End Set
End Property
''' <summary>
''' Settings pass through two levels, ASPX_System_Function and then ASPX_System_Const, both reached
''' from this page's ASPX_System_Conn. A setter changes the value in that object, not a copy on the
''' page.
''' </summary>
Public Property IsSqlDataBase
Get
' Each read walks the whole chain again. If ASPX_System_Function or ASPX_System_Const is Nothing,
' the getter throws NullReferenceException rather than returning a default.
IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set(Value)
' The write goes to the shared settings object behind the helper. Any other code reading that
' object during the request sees the changed value.
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
End Set
End Property
Public Property DEF_FSOname
Get
DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
End Set
End Property
Public Property DEF_SQLserver
Get
' The database settings from here to DEF_ShopDatabase are forwarded the same two levels deep.
' HtmlShop_Page_Init reads none of them and uses conn instead.
DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
End Set
End Property
Public Property DEF_SQLdatabase
Get
DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
End Set
End Property
Public Property DEF_SQLusername
Get
DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
End Set
End Property
Public Property DEF_SQLpassword
Get
DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
End Set
End Property
Public Property DEF_ShopDatabase
Get
DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
End Set
End Property
Public Property DEF_QShopWebKey
Get
DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
End Set
End Property
Public Property DEF_KeyID
Get
DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
End Set
End Property
Public Property EnableSiteManageCode
Get
' EnableSiteManageCode and SiteManageCode are separate values on the settings object. Setting one
' through the page does not change the other.
EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
End Set
End Property
Public Property SiteManageCode
Get
SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
End Set
End Property
Public Property weburl
Get
weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
End Set
End Property
Public Property HomePage
Get
HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
End Set
End Property
Public Property HTMLname
Get
HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
End Set
End Property
Public Property TemplateON
Get
TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
End Set
End Property
Public Property GradeName
Get
GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
End Set
End Property
Public Property PriceName
Get
PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
End Set
End Property
Public Property Magazine
Get
Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
End Set
End Property
Public Property Discount0
Get
Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
End Set
End Property
Public Property PriceNo0
Get
PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
End Set
End Property
Public Property PriceShow0
Get
PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
End Set
End Property
Public Property SP
Get
SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
End Set
End Property
''' <summary>
''' Forwarded unchanged. The page applies no range check, so a value written here reaches the
''' settings object exactly as given.
''' </summary>
Public Property epaymin
Get
epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
End Set
End Property
Public Property DepositOutMin
Get
DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
End Set
End Property
''' <summary>
''' The payment-related settings from here to alipay_partner follow the same pattern, with no
''' checking on read or write.
''' </summary>
Public Property epay_key
Get
epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
End Set
End Property
Public Property epay_v_mid
Get
epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
End Set
End Property
Public Property alipay_key
Get
alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
End Set
End Property
Public Property alipay_email
Get
alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
End Set
End Property
Public Property alipay_yck
Get
alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
End Set
End Property
Public Property alipay_partner
Get
alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
End Set
End Property
''' <summary>
''' HDFKcity and HDFKcityAll are two distinct settings, each forwarded on its own.
''' </summary>
Public Property HDFKcity
Get
HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
End Set
End Property
Public Property HDFKcityAll
Get
HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
End Set
End Property
Public Property lookpage
Get
lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
End Set
End Property
Public Property looknewspage
Get
looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
End Set
End Property
Public Property PnoNews
Get
PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
End Set
End Property
Public Property ClassSeoFolder
Get
ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
End Set
End Property
Public Property ProductFolder
Get
ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
End Set
End Property
Public Property NewFolder
Get
NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
End Set
End Property
Public Property OtherHtmlName
Get
OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
End Set
End Property
Public Property NewProHtmlName
Get
NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
End Set
End Property
Public Property ClassSeoISPY
Get
ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
End Set
End Property
Public Property ClassSeoOK
Get
ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
End Set
End Property
Public Property LookPic
Get
LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
End Set
End Property
Public Property LookPicture
Get
LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
End Set
End Property
''' <summary>
''' OtherPicw and OtherPich are forwarded settings. The product picture in HtmlShop_Page_Init uses a
''' fixed width of 120 rather than either of them.
''' </summary>
Public Property OtherPicw
Get
OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
End Set
End Property
Public Property OtherPich
Get
OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
End Set
End Property
''' <summary>
''' Cookie and session names come from ASPX_System_SetCookies rather than from the settings object
''' above.
''' </summary>
Public Property MyHost
Get
' The chain goes through ASPX_System_SetCookies on the connection helper, so it fails with
' NullReferenceException when that object is Nothing.
MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
End Set
End Property
Public Property DEF_shopCookies
Get
DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
End Set
End Property
Public Property DEF_CartCookies
Get
DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
End Set
End Property
Public Property DEF_shopsession
Get
DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
End Set
End Property
Public Property DEF_CommendCookies
Get
DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
End Set
End Property
Public Property DEF_HitCookies
Get
DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
End Set
End Property
Public Property DEF_POPerCookies
Get
DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
End Set
End Property
Public Property DEF_BrowseCookies
Get
DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
End Set
End Property
Public Property servName
Get
servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
End Set
End Property
Public Property Csbefore
Get
Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
End Set
End Property
''' <summary>
''' The admin cookie and session names come from the same object. HtmlShop_Page_Init reads none of
''' them, and the page fields AdminUserName, AdminLoginCount, AdminUserFlag and AdminLoginCode are
''' never assigned in this class.
''' </summary>
Public Property DEF_AdminCookies
Get
DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
End Set
End Property
Public Property DEF_Adminsession
Get
DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
End Set
End Property
Public Property DEF_Adminrank
Get
DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
End Set
End Property
Public Property DEF_tempCookies
Get
DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set(Value)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
End Set
End Property
''' <summary>
''' conn, rs, rs1 and rs2 are read through the helper, so after this call they show whatever
''' OpenConn set on it.
''' </summary>
Public Sub OpenConn()
' HtmlShop_Page_Init calls this first and then passes conn to a MySqlConnector command. Whatever
' the helper leaves in conn must be accepted there as a connection at run time.
call ASPX_System_Conn.OpenConn()
End Sub
''' <summary>
''' Same forwarding; the page-level conn property reads the helper's state after this call too.
''' </summary>
Public Sub CloseConn()
' HtmlShop_Page_Init calls this only after its rows are loaded into a DataTable, so the data stays
' readable once the connection is closed.
call ASPX_System_Conn.CloseConn()
End Sub
Public Function CheckSytavexHtmlShop()
CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' From here on, the functions forward to ASPX_System_Function. Arguments are ByRef and passed
''' straight on, so a change the helper makes to a parameter reaches the caller's variable. When the
''' caller passes a property instead of a variable, VB writes the new value back to it after the
''' call.
''' </summary>
Public Function Checkfile(ByRef Filepath)
Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile( Filepath )
End Function
Public Function ReadText(ByRef Fileurl,ByRef Charset)
ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText( Fileurl,Charset )
End Function
Public Function getEnglish(ByRef HtmlShop_Str)
getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish( HtmlShop_Str )
End Function
Public Function pinyin(ByRef chinese)
pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin( chinese )
End Function
Public Function ReplaceConstChar(ByRef strChar)
ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar( strChar )
End Function
Public Function getFileContents(ByRef strIncludeFile)
getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents( strIncludeFile )
End Function
Public Function setFileContents(ByRef strIncludeFile,ByRef text)
setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents( strIncludeFile,text )
End Function
Public Function opFileExist(ByRef strFilePathName)
opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist( strFilePathName )
End Function
Public Function opPathExist(ByRef strFilePath)
opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist( strFilePath )
End Function
Public Function CreateTxtFile(ByRef strFilePathName)
CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile( strFilePathName )
End Function
Public Function CreateDIR(ByRef LocalPath)
CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR( LocalPath )
End Function
Public Function getHTTPPage(ByRef Path)
getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage( Path )
End Function
Public Function GetBody(ByRef url)
GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody( url )
End Function
Public Function BytesToBstr(ByRef body,ByRef Cset)
BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr( body,Cset )
End Function
Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML( strPageURL,strTargetPathFile )
End Function
''' <summary>
''' Takes the page count and current page as separate arguments. ShowPageNav1 below works from a
''' total and a per-page count instead.
''' </summary>
Public Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
' The five arguments go on in the same order. All are ByRef, so a caller passing variables sees
' any change the helper makes to pages or page.
ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav( pages,page,pno,total,strlink )
End Function
Public Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
' Argument order differs from ShowPageNav: the total comes first, then the per-page count, then
' the current page and the link.
ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1( intTotalNum,intPerPageNum,intCurrentPage,strLink )
End Function
Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass( strSname,intSelectedID,strDispID0 )
End Function
Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass( strSname,intSelectedID )
End Function
Public Function UpdateClassProNum()
UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg( strMsgTitle,strMsg )
End Function
Public Function AutoConfirm(ByRef intDays)
AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm( intDays )
End Function
Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage( sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit )
End Function
Public Function JoinChar(ByRef strUrl)
JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar( strUrl )
End Function
Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile( File_Body,File_Name,Cset )
End Function
Public Function MessageError(ByRef ErrorContent)
MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError( ErrorContent )
End Function
''' <summary>
''' Request reading, SQL text formatting, HTML encoding, date formatting and random-value helpers
''' live one level deeper, in ASPX_System_FunctionGlobal.
''' </summary>
Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
' HtmlShop_Page_Init passes the literals "pid" and 0. VB passes literals ByRef through a hidden
' temporary, so any change the helper makes to them is discarded.
SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest( ParaName,ParaType )
End Function
Public Function FormatSQL(ByRef strChar)
' HtmlShop_Page_Init does not route its id through this function; it binds it as a command
' parameter instead.
FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL( strChar )
End Function
Public Function disHTMLEncode2(ByRef fString)
disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2( fString )
End Function
Public Function HTMLEncode2(ByRef fString)
' The page's own output uses Server.HtmlEncode, not these encoding helpers.
HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2( fString )
End Function
Public Function dvHTMLEncode(ByRef fString)
dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode( fString )
End Function
Public Function strGetTime(ByRef dDate)
strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime( dDate )
End Function
Public Function strGetDate(ByRef dDate)
' The form's default start and end times are built with Format, not with these date helpers.
strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate( dDate )
End Function
Public Function GetDateNum(ByRef dDate)
GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum( dDate )
End Function
Public Function strGetTimeM(ByRef dDate)
strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM( dDate )
End Function
Public Function strGetYM(ByRef dDate)
strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM( dDate )
End Function
Public Function strGetTimeHN(ByRef dDate)
strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN( dDate )
End Function
Public Function strGetTimeDHMS(ByRef intTimeS)
strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS( intTimeS )
End Function
Public Function GetRandNum(ByRef intNum)
GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum( intNum )
End Function
Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum( intTotal,intNum )
End Function
Public Function CreateSerial()
' HtmlShop_Page_Init calls this once per form render to prefill SN. The value is only a default
' that can be edited before posting.
CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode( strCryptThis )
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode( strEncrypted )
End Function
Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic( HtmlShop_Str,strlen,strend )
End Function
Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField( TabName,StrLimit,FieldName )
End Function
Public Function GetAllSortID(ByRef intClassID)
GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID( intClassID )
End Function
Public Function ReplaceGLable(ByRef strCode)
ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable( strCode )
End Function
Public Function GetGlobalSub(ByRef intNum)
GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub( intNum )
End Function
Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL( strURL,strWebPath,intID )
End Function
Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL( strURL,strWebPath,intID,ClassSeo )
End Function
Public Function AbsoluteURL(ByRef strURL)
AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL( strURL )
End Function
Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D( strGX,str1D,intX )
End Function
Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D( strGX,strGY,str2D,intX,intY )
End Function
''' <summary>
''' Taken from ASPX_System_FunctionSystem, not from the global helper used by the functions above.
''' </summary>
Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec( intAid,intNum )
End Function
''' <summary>
''' The only function served by the admin-check helper, so it needs ASPX_System_CheckAdmin
''' initialised as well as the connection helper.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar( strChar )
End Function
''' <summary>
''' The form of a new auction for the product pid (its name, number, stock and picture shown),
''' posting to System_SaveAuction. Without pid it asks which product.
''' </summary>
Public Sub HtmlShop_Page_Init()
' k and cmd are untyped locals, so rows, the command and its Parameters collection are all used
' late-bound. A misspelt member fails at run time, not at compile time.
Dim k, cmd
' Opened before pid is read, so both branches have conn ready. Each branch calls CloseConn before
' it writes any HTML.
OpenConn()
' Only this value picks the branch: an empty string shows the product picker, and anything else is
' taken as a product id.
pid = SafeRequest("pid", 0)
If pid = "" Then
' The new table is assigned through the rs property, so it is stored on the connection helper.
' Each later use of rs reads that same table back.
rs = New System.Data.DataTable()
' Lists products with the highest id first. DataTable.Load reads the reader to the end and keeps
' the rows in memory. The reader needs the open conn, so this must run before CloseConn.
rs.Load(New MySqlConnector.MySqlCommand("SELECT pro_id, ProNo, ProName FROM HtmlShop_Product ORDER BY pro_id DESC", conn).ExecuteReader())
' The rows are already in rs, so the connection can close before any output is written.
CloseConn()
' The picker form uses GET and targets this same page. Choosing a product requests
' System_AuctionAdd.aspx again with pid in the query string, and Page_Load runs anew for that
' request.
Response.Write("<html><head><meta charset=""utf-8""><title>添加拍卖</title></head><body><h3>添加拍卖</h3><form method=""get"" action=""System_AuctionAdd.aspx"">拍卖商品：<select name=""pid"">")
' Writes one option per row. With no products the loop writes nothing and the select is left
' empty.
For Each k In rs.Rows
' The option value is the raw pro_id; only the visible text is HTML-encoded. For example, ProNo
' A12 and ProName Lamp give the text "A12 Lamp", with a single space between.
Response.Write("<option value=""" & k("pro_id") & """>" & Server.HtmlEncode(k("ProNo") & " " & k("ProName")) & "</option>")
Next
' Closing the form and the document here makes this branch a complete page on its own.
Response.Write("</select> <input type=""submit"" value=""下一步""></form></body></html>")
' Leaves the method so the auction form below is not written when pid is empty.
Exit Sub
End If
' The id travels as the @pid parameter and is never joined into the SQL text.
cmd = New MySqlConnector.MySqlCommand("SELECT ProName, ProNo, Stock, Picture FROM HtmlShop_Product WHERE pro_id=@pid", conn)
' CLng turns pid into a Long before binding. A non-numeric value throws InvalidCastException here.
' A fractional one is rounded to even, so "2.5" becomes 2 and "3.5" becomes 4.
cmd.Parameters.AddWithValue("@pid", CLng(pid))
rs = New System.Data.DataTable()
' ExecuteReader needs conn still open, which is why CloseConn comes only after the load.
rs.Load(cmd.ExecuteReader())
' As in the picker branch, the connection closes once the row is in memory. All reads below come
' from the DataTable.
CloseConn()
' Assumes the id matched a product. Rows(0) on an empty table throws IndexOutOfRangeException
' before any HTML is written. Only the first row is used, and these values go into page fields,
' not the helper.
ProName = rs.Rows(0)("ProName")
ProNo = rs.Rows(0)("ProNo")
ProStock = rs.Rows(0)("Stock")
Picture = rs.Rows(0)("Picture")
' An empty Picture shows a plain placeholder; otherwise it becomes an img tag 120 pixels wide with
' the encoded path. For example, pic/a.jpg gives <img src="pic/a.jpg" width="120">. IIf evaluates
' both branches before choosing, so Server.HtmlEncode(Picture) runs even when Picture is empty.
ProPicture = IIf(Picture = "", "无", "<img src=""" & Server.HtmlEncode(Picture) & """ width=""120"">")
' Name and number are HTML-encoded, while stock and ProPicture are written as they are; ProPicture
' already holds encoded markup or the placeholder. The hidden fields Action=Add and ProID carrying
' pid post to System_SaveAuction.aspx, and this page itself saves nothing. The defaults are start
' price 0, step 1 and frozen deposit 0. The start time is now and the end is seven days later,
' both as yyyy-MM-dd HH:mm:ss. Now() is read twice, so the end is seven days after a moment
' slightly later than the start.
Response.Write("<html><head><meta charset=""utf-8""><title>添加拍卖</title></head><body><h3>添加拍卖</h3>" & _
"<p>商品：" & Server.HtmlEncode(ProName) & "</p><p>编号：" & Server.HtmlEncode(ProNo) & "</p><p>库存：" & ProStock & "</p><p>图片：" & ProPicture & "</p>" & _
"<form method=""post"" action=""System_SaveAuction.aspx""><input type=""hidden"" name=""Action"" value=""Add""><input type=""hidden"" name=""ProID"" value=""" & pid & """>" & _
"<p>拍卖编号：<input name=""SN"" value=""" & CreateSerial() & """></p><p>起拍价：<input name=""PriceStart"" value=""0""></p><p>加价幅度：<input name=""PriceStep"" value=""1""></p>" & _
"<p>冻结保证金：<input name=""FreezeFund"" value=""0""></p><p>开始时间：<input name=""StartDate"" value=""" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & """></p>" & _
"<p>结束时间：<input name=""EndDate"" value=""" & Format(Now().AddDays(7), "yyyy-MM-dd HH:mm:ss") & """></p><p><input type=""submit"" value=""添加""></p></form></body></html>")
End Sub
End Class
