' A back-office page that shows one stored member message with a reply form and, when that form is
' posted back, saves the reply as a new message linked to the original. The class also acts as
' host for four helper objects (connection, admin check, system config, messaging). It exposes
' their fields as forwarding properties and their functions as pass-through methods, so the data
' lives in the helpers and not in the page. Page_Load sets the page as host, builds the helpers,
' then runs HtmlShop_Page_Init. Any forwarding member used before the helpers exist fails on a
' Nothing reference.
Partial Public Class _System_ReplyMessage
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared and read-only, so it needs neither a page instance nor initialised helpers, and it
    ''' returns the same fixed text on every call. The value is set by assigning to the property
    ''' name inside the getter.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            QShopWebCode0 = "e10adc3949ba59abbe56e057f20f883e"
        End Get
    End Property

    ''' <summary>
    ''' Works like QShopWebCode0: a Shared getter that returns its own fixed text on every call,
    ''' with no dependence on request or helper state.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            QShopWebCode1 = "4ed9407630eb1000c0f6b63842defa7d"
        End Get
    End Property

''' <summary>
''' Page_Load sets this to the page itself before any helper is built, and each helper is handed
''' this reference during HtmlShop_InitIncludeFiles.
''' </summary>
Public HtmlShop_Host_Class_Object As Object
''' <summary>
''' Holds the message id taken from the request. HtmlShop_Page_Init replaces any non-numeric value
''' with 0, so later code can pass it to CLng for the query, the insert, the redirect URL and the
''' hidden form field.
''' </summary>
Public reviewid As Object
''' <summary>
''' Filled only from the posted form. The value "Reply" is the one that selects the save branch in
''' HtmlShop_Page_Init.
''' </summary>
Public HtmlShop_Action As Object
Public temp As Object
Public SytavexShopXML As Object
Public AdminUserName As Object
Public AdminLoginCount As Object
Public AdminUserFlag As Object
Public AdminLoginCode As Object
''' <summary>
''' Declared here with no use in the code shown in this class.
''' </summary>
Public t As Object
''' <summary>
''' The helper fields are created and initialised in HtmlShop_InitIncludeFiles and set back to
''' Nothing in HtmlShop_UnloadIncludeFiles. The forwarding members below dereference them without a
''' Nothing check.
''' </summary>
Public ASPX_System_Conn As _System_Conn
Public ASPX_System_CheckAdmin As _System_CheckAdmin
Public ASPX_System_SystemConfig As _System_SystemConfig
Public ASPX_System_FunctionMessage As _System_FunctionMessage


''' <summary>
''' Builds the four helpers in a fixed sequence: create, set the host, then call that helper's own
''' init. The host is assigned before each init call, so the helper's init already sees the page.
''' HtmlShop_Host_Class_Object must be set before this runs, as Page_Load does, or each helper
''' receives Nothing as its host.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles(  )
    ASPX_System_Conn = New _System_Conn
    ASPX_System_Conn.HtmlShop_Host_Class_Object =   HtmlShop_Host_Class_Object
    ' The connection helper is built first. Many forwarding members reach further objects through
    ' it (ASPX_System_Function, ASPX_System_Const, ASPX_System_SetCookies), so it has to be ready
    ' before any of them are used.
    ASPX_System_Conn.HtmlShop_InitIncludeFiles(  )
    ASPX_System_CheckAdmin = New _System_CheckAdmin
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object =   HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles(  )
    ASPX_System_SystemConfig = New _System_SystemConfig
    ASPX_System_SystemConfig.HtmlShop_Host_Class_Object =   HtmlShop_Host_Class_Object
    ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles(  )
    ASPX_System_FunctionMessage = New _System_FunctionMessage
    ASPX_System_FunctionMessage.HtmlShop_Host_Class_Object =   HtmlShop_Host_Class_Object
    ASPX_System_FunctionMessage.HtmlShop_InitIncludeFiles(  )
End Sub

''' <summary>
''' Mirrors the init order: each helper runs its own unload first and is then released. It requires
''' HtmlShop_InitIncludeFiles to have run. A second call would call a method on a field that is now
''' Nothing.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles(  )
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles(  )
    ASPX_System_Conn = Nothing
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles(  )
    ASPX_System_CheckAdmin = Nothing
    ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles(  )
    ASPX_System_SystemConfig = Nothing
    ASPX_System_FunctionMessage.HtmlShop_UnloadIncludeFiles(  )
    ASPX_System_FunctionMessage = Nothing
End Sub

''' <summary>
''' Untyped properties like this one return Object and forward both get and set straight to a helper
''' field. The page keeps no copy, so a value written here can be read back through the helper by
''' any other code that holds it.
''' </summary>
Public Property [conn]()
Get
    [conn] = ASPX_System_Conn.conn
End Get
Set
    ASPX_System_Conn.conn = value
End Set
End Property

Public Property [connstr]()
Get
    [connstr] = ASPX_System_Conn.connstr
End Get
Set
    ASPX_System_Conn.connstr = value
End Set
End Property

Public Property [db]()
Get
    [db] = ASPX_System_Conn.db
End Get
Set
    ASPX_System_Conn.db = value
End Set
End Property

''' <summary>
''' rs is where HtmlShop_Page_Init keeps the loaded message table. The table is therefore stored on
''' the connection helper, not on the page.
''' </summary>
Public Property [rs]()
Get
    [rs] = ASPX_System_Conn.rs
End Get
Set
    ASPX_System_Conn.rs = value
End Set
End Property

Public Property [rs1]()
Get
    [rs1] = ASPX_System_Conn.rs1
End Get
Set
    ASPX_System_Conn.rs1 = value
End Set
End Property

Public Property [rs2]()
Get
    [rs2] = ASPX_System_Conn.rs2
End Get
Set
    ASPX_System_Conn.rs2 = value
End Set
End Property

''' <summary>
''' Getter and setter both go to ASPX_System_Conn.sql. Reading before HtmlShop_InitIncludeFiles
''' throws, because the helper field is still Nothing.
''' </summary>
Public Property [sql]()
Get
    [sql] = ASPX_System_Conn.sql
End Get
Set
    ASPX_System_Conn.sql = value
End Set
End Property

Public Property [g_Key]()
Get
    [g_Key] = ASPX_System_Conn.g_Key
End Get
Set
    ASPX_System_Conn.g_Key = value
End Set
End Property

Public Property [ProPrice]()
Get
    [ProPrice] = ASPX_System_Conn.ProPrice
End Get
Set
    ASPX_System_Conn.ProPrice = value
End Set
End Property

''' <summary>
''' From here on, settings are reached two objects deep, through
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. The connection helper's init must
''' therefore have built that chain before these properties are touched.
''' </summary>
Public Property [IsSqlDataBase]()
Get
    [IsSqlDataBase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
End Set
End Property

Public Property [DEF_FSOname]()
Get
    [DEF_FSOname] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
End Set
End Property

Public Property [DEF_SQLserver]()
Get
    [DEF_SQLserver] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
End Set
End Property

Public Property [DEF_SQLdatabase]()
Get
    [DEF_SQLdatabase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
End Set
End Property

Public Property [DEF_SQLusername]()
Get
    [DEF_SQLusername] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
End Set
End Property

Public Property [DEF_SQLpassword]()
Get
    [DEF_SQLpassword] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
End Set
End Property

Public Property [DEF_ShopDatabase]()
Get
    [DEF_ShopDatabase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
End Set
End Property

''' <summary>
''' Forwards both directions to the constant holder. A write through the page changes the value seen
''' by every caller that reads it from the same ASPX_System_Const object.
''' </summary>
Public Property [DEF_QShopWebKey]()
Get
    [DEF_QShopWebKey] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
End Set
End Property

Public Property [DEF_KeyID]()
Get
    [DEF_KeyID] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
End Set
End Property

Public Property [EnableSiteManageCode]()
Get
    [EnableSiteManageCode] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
End Set
End Property

Public Property [SiteManageCode]()
Get
    [SiteManageCode] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
End Set
End Property

Public Property [weburl]()
Get
    [weburl] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
End Set
End Property

Public Property [HomePage]()
Get
    [HomePage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
End Set
End Property

Public Property [HTMLname]()
Get
    [HTMLname] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
End Set
End Property

Public Property [TemplateON]()
Get
    [TemplateON] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
End Set
End Property

Public Property [GradeName]()
Get
    [GradeName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
End Set
End Property

Public Property [PriceName]()
Get
    [PriceName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
End Set
End Property

Public Property [Magazine]()
Get
    [Magazine] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
End Set
End Property

Public Property [Discount0]()
Get
    [Discount0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
End Set
End Property

Public Property [PriceNo0]()
Get
    [PriceNo0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
End Set
End Property

Public Property [PriceShow0]()
Get
    [PriceShow0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
End Set
End Property

Public Property [SP]()
Get
    [SP] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
End Set
End Property

Public Property [epaymin]()
Get
    [epaymin] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
End Set
End Property

Public Property [DepositOutMin]()
Get
    [DepositOutMin] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
End Set
End Property

Public Property [epay_key]()
Get
    [epay_key] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
End Set
End Property

Public Property [epay_v_mid]()
Get
    [epay_v_mid] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
End Set
End Property

Public Property [alipay_key]()
Get
    [alipay_key] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
End Set
End Property

Public Property [alipay_email]()
Get
    [alipay_email] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
End Set
End Property

Public Property [alipay_yck]()
Get
    [alipay_yck] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
End Set
End Property

Public Property [alipay_partner]()
Get
    [alipay_partner] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
End Set
End Property

Public Property [HDFKcity]()
Get
    [HDFKcity] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
End Set
End Property

Public Property [HDFKcityAll]()
Get
    [HDFKcityAll] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
End Set
End Property

Public Property [lookpage]()
Get
    [lookpage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
End Set
End Property

Public Property [looknewspage]()
Get
    [looknewspage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
End Set
End Property

Public Property [PnoNews]()
Get
    [PnoNews] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
End Set
End Property

Public Property [ClassSeoFolder]()
Get
    [ClassSeoFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
End Set
End Property

Public Property [ProductFolder]()
Get
    [ProductFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
End Set
End Property

Public Property [NewFolder]()
Get
    [NewFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
End Set
End Property

Public Property [OtherHtmlName]()
Get
    [OtherHtmlName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
End Set
End Property

Public Property [NewProHtmlName]()
Get
    [NewProHtmlName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
End Set
End Property

Public Property [ClassSeoISPY]()
Get
    [ClassSeoISPY] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
End Set
End Property

Public Property [ClassSeoOK]()
Get
    [ClassSeoOK] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
End Set
End Property

Public Property [LookPic]()
Get
    [LookPic] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
End Set
End Property

Public Property [LookPicture]()
Get
    [LookPicture] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
End Set
End Property

Public Property [OtherPicw]()
Get
    [OtherPicw] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
End Set
End Property

Public Property [OtherPich]()
Get
    [OtherPich] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
End Set
End Property

''' <summary>
''' Cookie and session names are forwarded to the ASPX_System_SetCookies object that hangs off the
''' connection helper, not to ASPX_System_Const.
''' </summary>
Public Property [MyHost]()
Get
    [MyHost] = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
End Set
End Property

Public Property [DEF_shopCookies]()
Get
    [DEF_shopCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
End Set
End Property

Public Property [DEF_CartCookies]()
Get
    [DEF_CartCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
End Set
End Property

Public Property [DEF_shopsession]()
Get
    [DEF_shopsession] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
End Set
End Property

Public Property [DEF_CommendCookies]()
Get
    [DEF_CommendCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
End Set
End Property

Public Property [DEF_HitCookies]()
Get
    [DEF_HitCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
End Set
End Property

Public Property [DEF_POPerCookies]()
Get
    [DEF_POPerCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
End Set
End Property

Public Property [DEF_BrowseCookies]()
Get
    [DEF_BrowseCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
End Set
End Property

Public Property [servName]()
Get
    [servName] = ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.servName = value
End Set
End Property

Public Property [Csbefore]()
Get
    [Csbefore] = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
End Set
End Property

Public Property [DEF_AdminCookies]()
Get
    [DEF_AdminCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
End Set
End Property

Public Property [DEF_Adminsession]()
Get
    [DEF_Adminsession] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
End Set
End Property

Public Property [DEF_Adminrank]()
Get
    [DEF_Adminrank] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
End Set
End Property

Public Property [DEF_tempCookies]()
Get
    [DEF_tempCookies] = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
End Set
End Property

''' <summary>
''' Opens the connection held by the connection helper. HtmlShop_Page_Init calls this before it
''' builds any command on conn.
''' </summary>
Public Sub OpenConn(  )
    Call ASPX_System_Conn.OpenConn(  )
End Sub

''' <summary>
''' Closes the helper's connection. HtmlShop_Page_Init calls it on each exit path it controls:
''' before MessageError, before the redirect, and before writing the page.
''' </summary>
Public Sub CloseConn(  )
    Call ASPX_System_Conn.CloseConn(  )
End Sub

Public Function CheckSytavexHtmlShop() As Object
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function

''' <summary>
''' Pass-through functions like this take ByRef parameters and hand them straight to the helper's
''' parameters. If the helper reassigns a parameter, the caller's variable changes too. The result
''' is returned as Object by assigning to the function name.
''' </summary>
Public Function Checkfile(ByRef Filepath ) As Object
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath )
End Function

Public Function ReadText(ByRef Fileurl , ByRef Charset ) As Object
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl , Charset )
End Function

Public Function getEnglish(ByRef HtmlShop_Str ) As Object
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str )
End Function

Public Function pinyin(ByRef chinese ) As Object
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese )
End Function

Public Function ReplaceConstChar(ByRef strChar ) As Object
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar )
End Function

Public Function getFileContents(ByRef strIncludeFile ) As Object
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile )
End Function

Public Function setFileContents(ByRef strIncludeFile , ByRef text ) As Object
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile , text )
End Function

Public Function opFileExist(ByRef strFilePathName ) As Object
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName )
End Function

Public Function opPathExist(ByRef strFilePath ) As Object
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath )
End Function

Public Function CreateTxtFile(ByRef strFilePathName ) As Object
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName )
End Function

Public Function CreateDIR(ByRef LocalPath ) As Object
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath )
End Function

Public Function getHTTPPage(ByRef Path ) As Object
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path )
End Function

Public Function GetBody(ByRef url ) As Object
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url )
End Function

Public Function BytesToBstr(ByRef body , ByRef Cset ) As Object
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body , Cset )
End Function

Public Function URLtoHTML(ByRef strPageURL , ByRef strTargetPathFile ) As Object
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL , strTargetPathFile )
End Function

Public Function ShowPageNav(ByRef pages , ByRef page , ByRef pno , ByRef total , ByRef strlink ) As Object
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages , page , pno , total , strlink )
End Function

Public Function ShowPageNav1(ByRef intTotalNum , ByRef intPerPageNum , ByRef intCurrentPage , ByRef strLink ) As Object
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum , intPerPageNum , intCurrentPage , strLink )
End Function

Public Function SelectProClass(ByRef strSname , ByRef intSelectedID , ByRef strDispID0 ) As Object
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname , intSelectedID , strDispID0 )
End Function

Public Function BatchSelectProClass(ByRef strSname , ByRef intSelectedID ) As Object
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname , intSelectedID )
End Function

Public Function UpdateClassProNum() As Object
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function

''' <summary>
''' Forwards to ASPX_System_Function, which sits on the connection helper, so it needs the same
''' initialisation as the forwarding properties.
''' </summary>
Public Function ShowActionMsg(ByRef strMsgTitle , ByRef strMsg ) As Object
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle , strMsg )
End Function

Public Function AutoConfirm(ByRef intDays ) As Object
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays )
End Function

Public Function ShowPage(ByRef sfilename , ByRef totalnumber , ByRef MaxPerPage , ByRef ShowTotal , ByRef ShowAllPages , ByRef strUnit ) As Object
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename , totalnumber , MaxPerPage , ShowTotal , ShowAllPages , strUnit )
End Function

Public Function JoinChar(ByRef strUrl ) As Object
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl )
End Function

Public Function Savefile(ByRef File_Body , ByRef File_Name , ByRef Cset ) As Object
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body , File_Name , Cset )
End Function

''' <summary>
''' HtmlShop_Page_Init calls this for a missing message and for empty reply content, each time right
''' after closing the connection.
''' </summary>
Public Function MessageError(ByRef ErrorContent ) As Object
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent )
End Function

''' <summary>
''' Functions from here on go one level deeper, to ASPX_System_FunctionGlobal under
''' ASPX_System_Function, again reached through the connection helper.
''' </summary>
Public Function SafeRequest(ByRef ParaName , ByRef ParaType ) As Object
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName , ParaType )
End Function

Public Function FormatSQL(ByRef strChar ) As Object
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar )
End Function

Public Function disHTMLEncode2(ByRef fString ) As Object
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString )
End Function

''' <summary>
''' HtmlShop_Page_Init runs the stored message content through this before writing it into the page.
''' Owner and title use Server.HtmlEncode instead.
''' </summary>
Public Function HTMLEncode2(ByRef fString ) As Object
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString )
End Function

Public Function dvHTMLEncode(ByRef fString ) As Object
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString )
End Function

Public Function strGetTime(ByRef dDate ) As Object
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate )
End Function

Public Function strGetDate(ByRef dDate ) As Object
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate )
End Function

Public Function GetDateNum(ByRef dDate ) As Object
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate )
End Function

Public Function strGetTimeM(ByRef dDate ) As Object
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate )
End Function

Public Function strGetYM(ByRef dDate ) As Object
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate )
End Function

Public Function strGetTimeHN(ByRef dDate ) As Object
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate )
End Function

Public Function strGetTimeDHMS(ByRef intTimeS ) As Object
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS )
End Function

Public Function GetRandNum(ByRef intNum ) As Object
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum )
End Function

Public Function GetStrRandNum(ByRef intTotal , ByRef intNum ) As Object
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal , intNum )
End Function

Public Function CreateSerial() As Object
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function

Public Function EnSunCode(ByRef strCryptThis ) As Object
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis )
End Function

Public Function DeSytavexKeyCode(ByRef strEncrypted ) As Object
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted )
End Function

Public Function gotTopic(ByRef HtmlShop_Str , ByRef strlen , ByRef strend ) As Object
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str , strlen , strend )
End Function

Public Function GetTabField(ByRef TabName , ByRef StrLimit , ByRef FieldName ) As Object
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName , StrLimit , FieldName )
End Function

Public Function GetAllSortID(ByRef intClassID ) As Object
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID )
End Function

Public Function ReplaceGLable(ByRef strCode ) As Object
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode )
End Function

Public Function GetGlobalSub(ByRef intNum ) As Object
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum )
End Function

Public Function GetRealURL(ByRef strURL , ByRef strWebPath , ByRef intID ) As Object
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL , strWebPath , intID )
End Function

Public Function SeoGetRealURL(ByRef strURL , ByRef strWebPath , ByRef intID , ByRef ClassSeo ) As Object
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL , strWebPath , intID , ClassSeo )
End Function

Public Function AbsoluteURL(ByRef strURL ) As Object
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL )
End Function

Public Function GetStr1D(ByRef strGX , ByRef str1D , ByRef intX ) As Object
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX , str1D , intX )
End Function

Public Function GetStr2D(ByRef strGX , ByRef strGY , ByRef str2D , ByRef intX , ByRef intY ) As Object
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX , strGY , str2D , intX , intY )
End Function

''' <summary>
''' Routed to ASPX_System_FunctionSystem, a separate object under ASPX_System_Function.
''' </summary>
Public Function GetAuctionRec(ByRef intAid , ByRef intNum ) As Object
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid , intNum )
End Function

''' <summary>
''' Unlike the functions above, this one forwards to the admin-check helper rather than the
''' connection helper.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar ) As Object
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar )
End Function

''' <summary>
''' Properties from here on forward to the system-config helper, so they depend on
''' ASPX_System_SystemConfig being initialised, not on the connection helper.
''' </summary>
Public Property [StyleCss]()
Get
    [StyleCss] = ASPX_System_SystemConfig.StyleCss
End Get
Set
    ASPX_System_SystemConfig.StyleCss = value
End Set
End Property

Public Property [StylePath]()
Get
    [StylePath] = ASPX_System_SystemConfig.StylePath
End Get
Set
    ASPX_System_SystemConfig.StylePath = value
End Set
End Property

Public Property [CssFileName]()
Get
    [CssFileName] = ASPX_System_SystemConfig.CssFileName
End Get
Set
    ASPX_System_SystemConfig.CssFileName = value
End Set
End Property

Public Property [MainColor]()
Get
    [MainColor] = ASPX_System_SystemConfig.MainColor
End Get
Set
    ASPX_System_SystemConfig.MainColor = value
End Set
End Property

Public Property [MainPic]()
Get
    [MainPic] = ASPX_System_SystemConfig.MainPic
End Get
Set
    ASPX_System_SystemConfig.MainPic = value
End Set
End Property

Public Property [i]()
Get
    [i] = ASPX_System_SystemConfig.i
End Get
Set
    ASPX_System_SystemConfig.i = value
End Set
End Property

Public Property [StyleMain]()
Get
    [StyleMain] = ASPX_System_SystemConfig.StyleMain
End Get
Set
    ASPX_System_SystemConfig.StyleMain = value
End Set
End Property

Public Property [PictureSize]()
Get
    [PictureSize] = ASPX_System_SystemConfig.PictureSize
End Get
Set
    ASPX_System_SystemConfig.PictureSize = value
End Set
End Property

Public Property [MainWidth]()
Get
    [MainWidth] = ASPX_System_SystemConfig.MainWidth
End Get
Set
    ASPX_System_SystemConfig.MainWidth = value
End Set
End Property

Public Property [WebName]()
Get
    [WebName] = ASPX_System_SystemConfig.WebName
End Get
Set
    ASPX_System_SystemConfig.WebName = value
End Set
End Property

Public Property [WebDomain]()
Get
    [WebDomain] = ASPX_System_SystemConfig.WebDomain
End Get
Set
    ASPX_System_SystemConfig.WebDomain = value
End Set
End Property

Public Property [WebContact]()
Get
    [WebContact] = ASPX_System_SystemConfig.WebContact
End Get
Set
    ASPX_System_SystemConfig.WebContact = value
End Set
End Property

Public Property [WebLogo]()
Get
    [WebLogo] = ASPX_System_SystemConfig.WebLogo
End Get
Set
    ASPX_System_SystemConfig.WebLogo = value
End Set
End Property

Public Property [WebBannerHTML]()
Get
    [WebBannerHTML] = ASPX_System_SystemConfig.WebBannerHTML
End Get
Set
    ASPX_System_SystemConfig.WebBannerHTML = value
End Set
End Property

Public Property [WebNotify]()
Get
    [WebNotify] = ASPX_System_SystemConfig.WebNotify
End Get
Set
    ASPX_System_SystemConfig.WebNotify = value
End Set
End Property

Public Property [OPTsearch]()
Get
    [OPTsearch] = ASPX_System_SystemConfig.OPTsearch
End Get
Set
    ASPX_System_SystemConfig.OPTsearch = value
End Set
End Property

Public Property [RegMsg]()
Get
    [RegMsg] = ASPX_System_SystemConfig.RegMsg
End Get
Set
    ASPX_System_SystemConfig.RegMsg = value
End Set
End Property

Public Property [MemShop]()
Get
    [MemShop] = ASPX_System_SystemConfig.MemShop
End Get
Set
    ASPX_System_SystemConfig.MemShop = value
End Set
End Property

Public Property [orderbyPRO]()
Get
    [orderbyPRO] = ASPX_System_SystemConfig.orderbyPRO
End Get
Set
    ASPX_System_SystemConfig.orderbyPRO = value
End Set
End Property

Public Property [RegScore]()
Get
    [RegScore] = ASPX_System_SystemConfig.RegScore
End Get
Set
    ASPX_System_SystemConfig.RegScore = value
End Set
End Property

Public Property [RecScore]()
Get
    [RecScore] = ASPX_System_SystemConfig.RecScore
End Get
Set
    ASPX_System_SystemConfig.RecScore = value
End Set
End Property

Public Property [Score2Desposit]()
Get
    [Score2Desposit] = ASPX_System_SystemConfig.Score2Desposit
End Get
Set
    ASPX_System_SystemConfig.Score2Desposit = value
End Set
End Property

Public Property [DeliveryMin]()
Get
    [DeliveryMin] = ASPX_System_SystemConfig.DeliveryMin
End Get
Set
    ASPX_System_SystemConfig.DeliveryMin = value
End Set
End Property

Public Property [Score2VIP]()
Get
    [Score2VIP] = ASPX_System_SystemConfig.Score2VIP
End Get
Set
    ASPX_System_SystemConfig.Score2VIP = value
End Set
End Property

Public Property [DFneedFee]()
Get
    [DFneedFee] = ASPX_System_SystemConfig.DFneedFee
End Get
Set
    ASPX_System_SystemConfig.DFneedFee = value
End Set
End Property

Public Property [Income2Desposit]()
Get
    [Income2Desposit] = ASPX_System_SystemConfig.Income2Desposit
End Get
Set
    ASPX_System_SystemConfig.Income2Desposit = value
End Set
End Property

Public Property [RegNeedPass]()
Get
    [RegNeedPass] = ASPX_System_SystemConfig.RegNeedPass
End Get
Set
    ASPX_System_SystemConfig.RegNeedPass = value
End Set
End Property

Public Property [RegPassTimes]()
Get
    [RegPassTimes] = ASPX_System_SystemConfig.RegPassTimes
End Get
Set
    ASPX_System_SystemConfig.RegPassTimes = value
End Set
End Property

Public Property [ExitTimes]()
Get
    [ExitTimes] = ASPX_System_SystemConfig.ExitTimes
End Get
Set
    ASPX_System_SystemConfig.ExitTimes = value
End Set
End Property

Public Property [NewProDate]()
Get
    [NewProDate] = ASPX_System_SystemConfig.NewProDate
End Get
Set
    ASPX_System_SystemConfig.NewProDate = value
End Set
End Property

Public Property [MailSMTP]()
Get
    [MailSMTP] = ASPX_System_SystemConfig.MailSMTP
End Get
Set
    ASPX_System_SystemConfig.MailSMTP = value
End Set
End Property

Public Property [MailName]()
Get
    [MailName] = ASPX_System_SystemConfig.MailName
End Get
Set
    ASPX_System_SystemConfig.MailName = value
End Set
End Property

Public Property [MailPWD]()
Get
    [MailPWD] = ASPX_System_SystemConfig.MailPWD
End Get
Set
    ASPX_System_SystemConfig.MailPWD = value
End Set
End Property

Public Property [MailSign]()
Get
    [MailSign] = ASPX_System_SystemConfig.MailSign
End Get
Set
    ASPX_System_SystemConfig.MailSign = value
End Set
End Property

Public Property [MailType]()
Get
    [MailType] = ASPX_System_SystemConfig.MailType
End Get
Set
    ASPX_System_SystemConfig.MailType = value
End Set
End Property

Public Property [OtherSet]()
Get
    [OtherSet] = ASPX_System_SystemConfig.OtherSet
End Get
Set
    ASPX_System_SystemConfig.OtherSet = value
End Set
End Property

Public Property [GBookEditTerm]()
Get
    [GBookEditTerm] = ASPX_System_SystemConfig.GBookEditTerm
End Get
Set
    ASPX_System_SystemConfig.GBookEditTerm = value
End Set
End Property

''' <summary>
''' HtmlShop_Page_Init does not read this directly. It passes the number 9 to ShopSendAutoMsg, which
''' receives only that number, the member name and the text.
''' </summary>
Public Property [MsgSet]()
Get
    [MsgSet] = ASPX_System_SystemConfig.MsgSet
End Get
Set
    ASPX_System_SystemConfig.MsgSet = value
End Set
End Property

Public Property [j]()
Get
    [j] = ASPX_System_SystemConfig.j
End Get
Set
    ASPX_System_SystemConfig.j = value
End Set
End Property

Public Property [MsgSubject]()
Get
    [MsgSubject] = ASPX_System_SystemConfig.MsgSubject
End Get
Set
    ASPX_System_SystemConfig.MsgSubject = value
End Set
End Property

Public Property [HTMLon]()
Get
    [HTMLon] = ASPX_System_SystemConfig.HTMLon
End Get
Set
    ASPX_System_SystemConfig.HTMLon = value
End Set
End Property

''' <summary>
''' Message functions forward to the messaging helper, the last of the four that
''' HtmlShop_InitIncludeFiles creates.
''' </summary>
Public Function MsgReplaceGlobal(ByRef strSubject , ByRef strUname ) As Object
        MsgReplaceGlobal = ASPX_System_FunctionMessage.MsgReplaceGlobal(strSubject , strUname )
End Function

Public Function ShopSendMsg(ByRef strToUname , ByRef strTitle , ByRef strSubject , ByRef intType , ByRef strFromName ) As Object
        ShopSendMsg = ASPX_System_FunctionMessage.ShopSendMsg(strToUname , strTitle , strSubject , intType , strFromName )
End Function

Public Function ShopSendEmail(ByRef strToEmail , ByRef strTitle , ByRef strSubject ) As Object
        ShopSendEmail = ASPX_System_FunctionMessage.ShopSendEmail(strToEmail , strTitle , strSubject )
End Function
''' <summary>
''' HtmlShop_Page_Init calls this after the reply row is inserted and while the connection is still
''' open, passing 9, the original message's owner and the reply content.
''' </summary>
Public Function ShopSendAutoMsg(ByRef intMsgID , ByRef strToUname , ByRef strText ) As Object
        ShopSendAutoMsg = ASPX_System_FunctionMessage.ShopSendAutoMsg(intMsgID , strToUname , strText )
End Function

''' <summary>
''' Runs on the page's Load event. The three steps must stay in this order: the host reference must
''' exist before the helpers are built, and the helpers must exist before HtmlShop_Page_Init uses
''' conn, rs or any other forwarding member.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    HtmlShop_Host_Class_Object = Me
    Call HtmlShop_InitIncludeFiles(  )
    ' The whole request is handled here. Nothing in Page_Load runs after it on the redirect path.
    Call HtmlShop_Page_Init(  )
End Sub

''' <summary>
''' The member message reviewid and the form of the shop's reply to it. Posted (HtmlShop_Action
''' Reply), it leaves the reply for the message's member, tells the member with the automatic
''' message MsgSet(9) (留言回复) and goes to ReplyView.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' Both are declared without a type, so they are Object and their members are bound at run
    ' time. cmd is reused for the select and then for the insert, and k holds the loaded message
    ' row.
    Dim cmd, k
    ' The default indexer of HttpRequest looks in the query string first, then the form, cookies
    ' and server variables. A GET link and the hidden field in the posted form both supply the id,
    ' and the query string wins when both are present.
    reviewid = Request("reviewid")
    ' Any non-numeric or missing value becomes 0, which selects nothing unless a row has id 0.
    ' IsNumeric also accepts values such as "2.5", and CLng later rounds them to an even integer
    ' (2.5 gives 2, 3.5 gives 4). A numeric text beyond the Long range passes this check but makes
    ' CLng throw an OverflowException.
    If Not IsNumeric(reviewid) Then reviewid = 0
    OpenConn()
    ' The id is bound as a parameter rather than pasted into the SQL text. Only the four columns
    ' used later are selected: owner for the reply and notification, title, content and AddTime
    ' for display.
    cmd = New MySqlConnector.MySqlCommand("SELECT owner, title, content, AddTime FROM HtmlShop_Message WHERE id=@id", conn)
    cmd.Parameters.AddWithValue("@id", CLng(reviewid))
    rs = New System.Data.DataTable()
    ' DataTable.Load reads every row from the reader into memory. Because rs forwards to the
    ' connection helper, the table ends up stored there. Since the data is fully copied, the
    ' connection can be closed later while k is still read.
    rs.Load(cmd.ExecuteReader())
    ' In a single-line If, every statement after Then, including those after the colon, runs only
    ' when the condition is true. So the connection is closed only when no row matched, and it is
    ' closed before MessageError is called.
    If rs.Rows.Count = 0 Then CloseConn() : MessageError("消息不存在。")
    ' Only the first row is used. Every later read of owner, title, content and AddTime comes from
    ' this row.
    k = rs.Rows(0)
    ' Read from the posted form only. A query string such as ?HtmlShop_Action=Reply does not reach
    ' the save branch. A missing field yields Nothing, which compares unequal to "Reply", so the
    ' page falls through to showing the form.
    HtmlShop_Action = Request.Form("HtmlShop_Action")
    If HtmlShop_Action = "Reply" Then
        ' Trim turns Nothing into an empty string, so a missing field and one made only of spaces
        ' (for example "   ") both trigger the error. Content with any visible character passes
        ' unchanged, surrounding spaces included.
        If Trim(Request.Form("content")) = "" Then CloseConn() : MessageError("请填写回复内容。")
        ' The reply goes into the same table as the original message. It is owned by the original
        ' message's owner, has mtype 0, and its reviewid column holds the id of the message being
        ' answered.
        cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Message (owner, mtype, title, content, reviewid, FromName) VALUES (@owner, 0, @title, @content, @reviewid, @from)", conn)
        ' The owner comes from the loaded row, not from the form, so a poster cannot redirect the
        ' reply to another member.
        cmd.Parameters.AddWithValue("@owner", k("owner"))
        ' Concatenating with "" turns a missing form field (Nothing) into an empty string, so an
        ' absent title is stored as "" rather than as a null value.
        cmd.Parameters.AddWithValue("@title", "" & Request.Form("title"))
        cmd.Parameters.AddWithValue("@content", "" & Request.Form("content"))
        cmd.Parameters.AddWithValue("@reviewid", CLng(reviewid))
        ' Whatever AdminUserName holds at this point is stored as the sender name. It is not read
        ' from the request.
        cmd.Parameters.AddWithValue("@from", AdminUserName)
        cmd.ExecuteNonQuery()
        ' The notification happens after the insert succeeds. If ExecuteNonQuery throws, no
        ' message is sent. The connection is still open here and is closed only on the next line.
        ShopSendAutoMsg(9, CStr(k("owner")), CStr(Request.Form("content")))
        CloseConn()
        ' Response.Redirect with its default arguments ends the response, so on this path the
        ' form-writing code below does not run. CLng keeps the URL numeric: a reviewid of "42"
        ' gives ReplyView.aspx?reviewid=42.
        Response.Redirect("ReplyView.aspx?reviewid=" & CLng(reviewid))
    End If
    ' Everything needed for display is already in k, so the connection is closed before any output
    ' is written.
    CloseConn()
    ' Owner and title are encoded with Server.HtmlEncode, and content goes through HTMLEncode2.
    ' AddTime is formatted by ToString using the server's current culture. The form posts back to
    ' this page with hidden fields HtmlShop_Action=Reply and reviewid, so the next request takes
    ' the save branch for the same message. The title box is prefilled with "回复：" plus the
    ' original title, encoded as a whole: an original title "Order" shows as "回复：Order". The
    ' textarea starts empty, so the content check above applies to what the user types.
    Response.Write("<html><head><meta charset=""utf-8""><title>回复消息</title></head><body><h3>回复消息</h3><p>" & Server.HtmlEncode(k("owner")) & " " & k("AddTime").ToString() & "：<b>" & Server.HtmlEncode(k("title")) & "</b></p><p>" & HTMLEncode2(k("content")) & "</p>" & _
        "<form method=""post"" action=""ReplyMessage.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Reply""><input type=""hidden"" name=""reviewid"" value=""" & CLng(reviewid) & """>" & _
        "<p>标题 <input name=""title"" size=""50"" value=""" & Server.HtmlEncode("回复：" & k("title")) & """></p><p><textarea name=""content"" rows=""6"" cols=""60""></textarea></p><p><input type=""submit"" value=""回复""></p></form></body></html>")
End Sub
End Class 
