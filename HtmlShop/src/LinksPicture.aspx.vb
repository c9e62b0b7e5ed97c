Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_LinksPicture
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Public so page code and the includes can reach each other; it stays Nothing until
    ''' HtmlShop_InitIncludeFiles runs, and every wrapper below dereferences it.
    ''' </summary>
    Public ASPX_System_CheckAdmin as _System_CheckAdmin
    ''' <summary>
    ''' Root of the chains used by the members below: settings go through ASPX_System_Function to
    ''' ASPX_System_Const, cookie names through ASPX_System_SetCookies, and helpers through
    ''' FunctionGlobal or FunctionSystem. Each wrapper reads this field at the moment it is called,
    ''' so replacing the instance here redirects all of them at once, with no cached copies to
    ''' update.
    ''' </summary>
    Public ASPX_System_Conn as _System_Conn

    ''' <summary>
    ''' Declared with no type, so it is Object and late-bound. Page_Load sets it to this page before
    ''' the includes are built, and each include gets the same reference.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Untyped, so Object; HtmlShop_Page_Init sets it to the posted Action.
    ''' </summary>
    Public HtmlShop_Action

    ''' <summary>
    ''' The order matters: each include is given the host object before its own
    ''' HtmlShop_InitIncludeFiles runs. If HtmlShop_Host_Class_Object is still Nothing when this is
    ''' called, both includes are initialised with Nothing.
    ''' </summary>
    Sub HtmlShop_InitIncludeFiles()
        ' A new _System_Conn is built on every call, so values written through the wrappers below
        ' last only as long as this instance.
        ASPX_System_Conn = New _System_Conn
        ' The page reference is assigned, not copied, so the include holds the very same page
        ' object and sees the page's fields as they stand whenever it reads them.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' Nothing here catches exceptions, so a failure inside the include's own setup leaves this
        ' method early and propagates out of Page_Load, and HtmlShop_Page_Init never runs for that
        ' request.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' CheckAdmin is built after Conn, so if Conn's setup throws, ASPX_System_CheckAdmin stays
        ' Nothing and ReplaceBadChar fails.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' CheckAdmin is handed the same page object as Conn, so both includes reach this page
        ' directly; neither include is given a reference to the other here.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' After this both fields are Nothing, so any later use of a wrapper property or function
    ''' throws NullReferenceException. A second call throws for the same reason.
    ''' </summary>
    Sub HtmlShop_UnloadIncludeFiles()
        ' Each include's own unload runs before its field is cleared. If Conn's unload throws,
        ' CheckAdmin is neither unloaded nor cleared.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' Everything this page does happens inside this Load handler. It never calls
    ''' HtmlShop_UnloadIncludeFiles, so both include fields stay set for the rest of the page
    ''' instance's life.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must come first, because HtmlShop_InitIncludeFiles passes this value to both
        ' includes.
        HtmlShop_Host_Class_Object = Me
        ' If include setup throws, HtmlShop_Page_Init is skipped, so no connection is opened, no
        ' upload is stored and no HTML is written.
        HtmlShop_InitIncludeFiles()
        ' Runs last so that every wrapper property and function already points at live include
        ' objects.
        HtmlShop_Page_Init()
    End Sub


    ''' <summary>
    ''' Untyped public fields are Object and late-bound.
    ''' </summary>
    Public linkid
    Public i
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Shared and read-only, so every page instance sees the same fixed value, with no per-request
    ''' state.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            ' Being Shared, the property needs no instance and can be read as
            ' _System_LinksPicture.QShopWebCode0 from other code; the String comes back typed as
            ' Object.
            Return "QShopWebCode0_PLACEHOLDER"
        End Get
    End Property
    ''' <summary>
    ''' Like QShopWebCode0, this touches no include field, so unlike the instance properties it
    ''' still works before HtmlShop_InitIncludeFiles and after HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return "QShopWebCode1_PLACEHOLDER"
        End Get
    End Property

    '数据库连接参数
    Public Property [conn]() As Object
        Get
            ' The page keeps no copy of the connection fields. Reads and writes go straight to the
            ' ASPX_System_Conn instance, so they throw before HtmlShop_InitIncludeFiles and after
            ' HtmlShop_UnloadIncludeFiles.
            Return ASPX_System_Conn.conn
        End Get
        Set
            ' A value set here replaces the field on the Conn include itself, so any code holding
            ' that same instance sees the new value.
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' connstr lives only on the Conn include, like conn. Writing it here changes the value held by
    ''' that include and nothing on the page side; the page never turns connstr into conn itself.
    ''' </summary>
    Public Property [connstr]() As Object
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property [db]() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set
            ASPX_System_Conn.db = value
        End Set
    End Property
    Public Property [rs]() As Object
        Get
            ' rs, rs1 and rs2 are separate fields on the Conn include. Code that uses one of them
            ' does not affect the others unless it assigns them.
            Return ASPX_System_Conn.rs
        End Get
        Set
            ' HtmlShop_Page_Init assigns a new DataTable through this setter, so after a request
            ' the Conn include's rs field holds that table and whatever rs pointed at before is
            ' replaced.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property [rs1]() As Object
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init uses only rs, so rs1 and rs2 keep whatever the Conn include put in them.
    ''' </summary>
    Public Property [rs2]() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    Public Property [sql]() As Object
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property [g_Key]() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property [ProPrice]() As Object
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    '默认设置项变量
    Public Property [IsSqlDataBase]() As Object
        Get
            ' Settings are reached by a three-step chain (Conn, then ASPX_System_Function, then
            ' ASPX_System_Const). If any link is Nothing, both get and set throw.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set
            ' The write lands on the Const object reached through this page's Conn include, not on
            ' a copy held by the page.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    ''' <summary>
    ''' Each Const-backed property repeats the full walk on every get and set, so a change made to
    ''' the Const object by any code holding it shows up on the next read here.
    ''' </summary>
    Public Property [DEF_FSOname]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property [DEF_SQLserver]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property [DEF_SQLdatabase]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property [DEF_SQLusername]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property [DEF_SQLpassword]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property [DEF_ShopDatabase]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property [DEF_QShopWebKey]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property [DEF_KeyID]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property [EnableSiteManageCode]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property [SiteManageCode]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property [weburl]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property [HomePage]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property [HTMLname]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property [TemplateON]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property [GradeName]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property [PriceName]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property [Magazine]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property [Discount0]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property [PriceNo0]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property [PriceShow0]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property [SP]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property [epaymin]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property [DepositOutMin]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property [epay_key]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property [epay_v_mid]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property [alipay_key]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property [alipay_email]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property [alipay_yck]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property [alipay_partner]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property [HDFKcity]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property [HDFKcityAll]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    ''' <summary>
    ''' lookpage and looknewspage are separate fields on the Const object; setting one leaves the
    ''' other unchanged.
    ''' </summary>
    Public Property [lookpage]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property [looknewspage]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property [PnoNews]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property [ClassSeoFolder]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property [ProductFolder]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property [NewFolder]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property [OtherHtmlName]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property [NewProHtmlName]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property [ClassSeoISPY]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property [ClassSeoOK]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property [LookPic]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property [LookPicture]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property [OtherPicw]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property [OtherPich]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    '默认cookiename设置
    Public Property [MyHost]() As Object
        Get
            ' Cookie names come from ASPX_System_SetCookies, reached through the Conn include, not
            ' through CheckAdmin. Clearing ASPX_System_Conn therefore also cuts off these
            ' properties.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set
            ' The write lands on the SetCookies object of this page's Conn include, so later reads
            ' through MyHost, on this page or by other holders of that object, return the new
            ' value.
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property [DEF_shopCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property [DEF_CartCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property [DEF_shopsession]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property [DEF_CommendCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property [DEF_HitCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property [DEF_POPerCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property [DEF_BrowseCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property [servName]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property [Csbefore]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property [DEF_AdminCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property [DEF_Adminsession]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property [DEF_Adminrank]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property [DEF_tempCookies]() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
    '与数据库连接相关的全局函数
    Public Sub OpenConn()
        ' Pure pass-through. The open and close behaviour, including a repeated call, is whatever
        ' the Conn include does.
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this on two paths: before MessageError when no usable file was
    ''' posted, and straight after the lookup query, before any HTML is written.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    '功能函数 类
    Public Function CheckSytavexHtmlShop()
        ' Like the other wrappers below, this returns an untyped result (Object). The value comes
        ' back by assignment to the function name.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    Public Function Checkfile(ByRef Filepath)
        ' Parameters are ByRef and passed on ByRef, so if the target changes its argument, the
        ' caller's variable changes too. Passing a property or a field works by copy-in/copy-out,
        ' while a literal or expression gets only a temporary.
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ' Fileurl and Charset are handed on unchanged; any encoding handling is the callee's.
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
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
    ''' <summary>
    ''' getFileContents and setFileContents both forward the path argument ByRef and unchanged, so a
    ''' read and a later write can share one path variable without the wrapper altering it.
    ''' </summary>
    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile, ByRef [text])
        ' text is bracketed because it is also a keyword in VB; the brackets only allow it as a
        ' name.
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, [text])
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
    Public Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' ShowPageNav and ShowPageNav1 take different argument lists (page counts versus item
        ' totals and page size). A call has to match the one it names.
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this for a missing or empty upload and for a linkid with no row;
    ''' its return value is ignored there.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' From here on the helpers sit one level deeper, in ASPX_System_FunctionGlobal, so a
        ' Nothing at that level breaks all of them at once while the functions above still work.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        ' The result of FormatSQL is passed back untouched, so any quoting rules are those of
        ' FunctionGlobal.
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
        ' intTimeS is a count of seconds, handed on as is; the split into days, hours, minutes and
        ' seconds happens in the callee.
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    ''' <summary>
    ''' Both counts are passed through unchecked, so zero, negative or inconsistent values reach the
    ''' callee as given.
    ''' </summary>
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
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
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' The table name, limit and field name are forwarded as given; this wrapper adds no
        ' escaping.
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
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
    ''' <summary>
    ''' SeoGetRealURL takes the same three arguments as GetRealURL, in the same order, plus ClassSeo
    ''' as a fourth.
    ''' </summary>
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' This is the only wrapper routed through ASPX_System_FunctionSystem instead of
        ' FunctionGlobal.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    Public Function ReplaceBadChar(ByRef strChar)
        ' This is the only member that goes through ASPX_System_CheckAdmin, so it depends on the
        ' second include being initialised, not on the Conn chain.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function


    ''' <summary>
    ''' The picture (logo) of the link linkid: Action Save stores the uploaded file as
    ''' UploadFile/Link/(linkid).(extension) and makes it the link's Picture.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' The three locals are untyped, so they are Object and calls such as ContentLength,
        ' SaveAs, Parameters and ExecuteNonQuery on them are resolved late-bound at run time.
        Dim cmd, upFile, strPath
        ' Request(...) searches the query string, then the form, cookies and server variables, so
        ' the id is found both on a first GET with ?linkid=12 and on the post from the form below,
        ' which carries it in a hidden field. Val reads the leading number: "12" gives 12, "12abc"
        ' gives 12, and text with no leading digits gives 0.
        linkid = Val(Request("linkid"))
        ' Action is read from the posted form only, so a query string with Action=Save does not
        ' start the upload branch; only a post, like the form written at the end, does.
        HtmlShop_Action = Request.Form("Action")
        ' The connection is opened before branching because both the optional UPDATE and the
        ' SELECT below run on conn.
        OpenConn()
        ' When the form has no Action field the value is Nothing, which a late-bound comparison
        ' treats as an empty string, so the test is False and only the display path runs.
        If HtmlShop_Action = "Save" Then
            ' The key matches the name of the file input in the form below; renaming one without
            ' the other leaves this lookup without a file.
            upFile = Request.Files("Picture")
            ' OrElse keeps ContentLength from being read when upFile is Nothing. On a single-line
            ' If both statements after Then run only when the test is True, so the connection is
            ' closed before the message is shown.
            If upFile Is Nothing OrElse upFile.ContentLength = 0 Then CloseConn() : MessageError("请选择图片文件。")
            ' GetExtension keeps the dot and the case of the client's file name: linkid 12 with
            ' logo.PNG gives UploadFile/Link/12.PNG, and a name without an extension gives
            ' UploadFile/Link/12. The stored path is relative, so it works as an img src next to
            ' this page.
            strPath = "UploadFile/Link/" & linkid & System.IO.Path.GetExtension(upFile.FileName)
            ' CreateDirectory does nothing if the folder already exists and creates any missing
            ' parent folders. MapPath resolves the relative path against this page's folder, the
            ' same base the img src uses later.
            System.IO.Directory.CreateDirectory(Server.MapPath("UploadFile/Link"))
            ' SaveAs writes to the mapped physical path and replaces an earlier upload with the
            ' same name. A new upload with a different extension gets a new file, and only the
            ' database row is switched to it.
            upFile.SaveAs(Server.MapPath(strPath))
            ' The path and id go in as parameters, not as text joined into the SQL. conn comes
            ' through the wrapper property, so it is the Conn include's connection and must
            ' already be open from OpenConn above.
            cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Link SET Picture=@picture WHERE linkid=@id", conn)
            cmd.Parameters.AddWithValue("@picture", strPath)
            cmd.Parameters.AddWithValue("@id", linkid)
            ' The affected-row count is ignored. If no row has this linkid the update changes
            ' nothing, the saved file stays on disk, and the lookup below finds no row.
            cmd.ExecuteNonQuery()
        End If
        ' The lookup runs on both paths, so right after a successful save the page already shows
        ' the new picture from the updated row.
        cmd = New MySqlConnector.MySqlCommand("SELECT LinkName, Picture FROM HtmlShop_Link WHERE linkid=@id", conn)
        cmd.Parameters.AddWithValue("@id", linkid)
        ' Assigning through the rs property stores the table on the Conn include, not in a local,
        ' which is why the rows are read back through rs below.
        rs = New System.Data.DataTable()
        ' Load copies the rows into the table, so they can still be read after CloseConn on the
        ' next line.
        rs.Load(cmd.ExecuteReader())
        ' Closing before rendering means nothing below touches the database; everything after this
        ' line works from the copied rows.
        CloseConn()
        ' A missing or non-numeric linkid becomes 0 and ends up here unless some row has linkid 0.
        If rs.Rows.Count = 0 Then MessageError("没有这个链接。")
        ' The link name is HTML-encoded, so markup stored in it is shown as text instead of being
        ' rendered.
        Response.Write("<html><head><meta charset=""utf-8""><title>链接图片</title></head><body><h3>链接图片：" & Server.HtmlEncode(rs.Rows(0)("LinkName")) & "</h3>")
        ' An empty Picture writes no img tag, so a link that has never had an upload shows just
        ' the heading and the form. The stored relative path is encoded and used as src, and the
        ' browser resolves it against this page's URL.
        If rs.Rows(0)("Picture") <> "" Then Response.Write("<p><img src=""" & Server.HtmlEncode(rs.Rows(0)("Picture")) & """ alt=""""></p>")
        ' multipart/form-data is needed for the file input to reach Request.Files. The form posts
        ' back to this page with Action=Save and the current linkid in hidden fields; linkid is
        ' written as its number text, so 12 becomes "12" and Val reads it back as 12 on the next
        ' request.
        Response.Write("<form method=""post"" action=""LinksPicture.aspx"" enctype=""multipart/form-data""><input type=""hidden"" name=""Action"" value=""Save""><input type=""hidden"" name=""linkid"" value=""" & linkid & """>" & _
            "<input type=""file"" name=""Picture""> <input type=""submit"" value=""上传""></form><p><a href=""_System_LinkList.aspx"">返回友情链接</a></p></body></html>")
    End Sub

End Class
