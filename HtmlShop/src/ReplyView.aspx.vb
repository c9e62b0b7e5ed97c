Partial Public Class _System_ReplyView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Declared without As, so every name here is Object and starts as Nothing. Untyped
    ''' declarations like these only compile with Option Strict Off.
    ''' </summary>
    Public HtmlShop_Host_Class_Object, reviewid, HtmlShop_Action, temp, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode, t
    ''' <summary>
    ''' The helper fields are Public, so other code can swap in a different helper. The forwarding
    ''' members read the field again on every access, so they follow any replacement immediately.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Among the forwarding members, only ReplaceBadChar reads this field. Apart from that, only
    ''' the create and unload routines touch it, so replacing it from outside changes which helper
    ''' that one function calls.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Backs the style, site, score and mail properties near the end of the class. Those properties
    ''' hold no values of their own, so swapping this helper swaps all of those settings at once.
    ''' </summary>
    Public ASPX_System_SystemConfig As _System_SystemConfig
    ''' <summary>
    ''' Backs the three messaging functions at the end of the class and nothing else in this page.
    ''' </summary>
    Public ASPX_System_FunctionMessage As _System_FunctionMessage

    ''' <summary>
    ''' Creates the four helpers and binds each one to this page. Every property and function below
    ''' forwards to one of these helpers. Any use before this runs throws NullReferenceException. A
    ''' second call replaces the helpers with new instances, so values set on the old ones are no
    ''' longer reachable from the page.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

        ' The connection helper comes first because the settings, cookie, function, global and
        ' system helpers used further down are all reached as members of this object. The page
        ' never creates any of them itself.
        ASPX_System_Conn = New _System_Conn()
        ' The host is assigned before the helper's own init call. Swapping the two lines would run
        ' that init while the helper's host field is still unset. Each helper below follows the
        ' same two-step order.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' If this call throws, the remaining three fields keep their earlier values and Page_Load
        ' never reaches HtmlShop_Page_Init.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ' The host it receives is the page itself. Because the helper fields on the page are
        ' Public, any helper can reach the others through the host. At this point only the
        ' connection helper field has been set.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ASPX_System_SystemConfig = New _System_SystemConfig()
        ' By now the page's connection and admin-check fields are set. The messaging field is
        ' still Nothing on a fresh page.
        ASPX_System_SystemConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles()
        ' The messaging helper is created last. If any init above throws, this field keeps its
        ' earlier value, Nothing on first load, and the messaging functions at the end of the
        ' class throw NullReferenceException.
        ASPX_System_FunctionMessage = New _System_FunctionMessage()
        ' Host assignment comes first here too, so the messaging helper's init can already reach
        ' the page. Through the page it can also reach the other three helpers, which are all in
        ' place by this point.
        ASPX_System_FunctionMessage.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_FunctionMessage.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Only valid after HtmlShop_InitIncludeFiles. Each field is dereferenced without a check, so a
    ''' call before init, or a second call, throws NullReferenceException at the first helper. Once
    ''' this has run, every forwarding member in the class throws until the helpers are created
    ''' again. If one helper's unload throws, the helpers after it are neither unloaded nor
    ''' released.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Teardown runs in the same order as creation, connection helper first. Each helper's own
        ' unload call comes before its field is cleared, because once the field is cleared no
        ' reference is left to call it through.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field drops this page's reference. If the unload call above threw, this
        ' line is skipped and the field still points at the helper.
        ASPX_System_Conn = Nothing

        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing

        ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles()
        ASPX_System_SystemConfig = Nothing

        ASPX_System_FunctionMessage.HtmlShop_UnloadIncludeFiles()
        ' After this line, the two Shared properties and the plain untyped fields are the only
        ' members of the class that can still be read without an exception.
        ASPX_System_FunctionMessage = Nothing
    End Sub

    ''' <summary>
    ''' ASP.NET creates a new page object for each request. Every request therefore starts with all
    ''' helper fields at Nothing and builds a fresh set here before any output is written.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must stay above HtmlShop_InitIncludeFiles, which copies this field into every helper. If
        ' it moved below that call, each helper would be handed Nothing as its host.
        HtmlShop_Host_Class_Object = Me ' 在此处放置用户代码以初始化页面
        ' Every forwarding member in this class reads a helper field that stays Nothing until this
        ' call returns. Anything HtmlShop_Page_Init reaches through those members depends on this
        ' order.
        Call HtmlShop_InitIncludeFiles()
        ' Runs with all four helpers in place and writes the whole response body itself. Nothing
        ' after it in Page_Load touches the output.
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Shared, so it can be read without a page instance. It has no setter and a fixed return
    ''' value, unlike the settings below, which all go through helper instances.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Same shape as QShopWebCode0. Because both are Shared and return a literal, neither touches
    ''' the helper fields, so both work before HtmlShop_InitIncludeFiles and after the helpers are
    ''' unloaded.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The page holds no copy of its own. Get and set go straight to the connection helper, so a
    ''' value written here is the same one the helper reads. The same holds for connstr, db, rs,
    ''' rs1, rs2, sql, g_Key and ProPrice below.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' HtmlShop_Page_Init hands this value to the MySqlConnector command constructor. With
            ' Option Strict Off the conversion to the connection type happens at run time, so an
            ' object of another type held here throws InvalidCastException at that constructor,
            ' not at this getter.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As Object)
            ' Writing here replaces the object held by the connection helper, which is also the
            ' object the query in HtmlShop_Page_Init is built on.
            ASPX_System_Conn.conn = Value
        End Set
    End Property

    Public Property connstr() As Object
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property

    Public Property db() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.db = Value
        End Set
    End Property

    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init stores its DataTable here. After the page runs, the connection
            ' helper's rs holds that table instead of whatever it held before.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As Object)
            ' Every later read of rs in HtmlShop_Page_Init comes back through the getter to the
            ' helper's field, including the row count check, the first-row check and the loop.
            ' Reassigning the helper's rs between those reads would change what the page sees.
            ASPX_System_Conn.rs = Value
        End Set
    End Property

    Public Property rs1() As Object
        Get
            ' HtmlShop_Page_Init uses only rs, so rs1 and rs2 are left exactly as the connection
            ' helper has them.
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property

    Public Property rs2() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property

    Public Property sql() As Object
        Get
            ' HtmlShop_Page_Init keeps its query text in a local command and never writes here, so
            ' this value stays as the helper had it.
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property

    Public Property g_Key() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property

    Public Property ProPrice() As Object
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Reached through three helper fields in a chain. A Nothing anywhere in that chain throws
    ''' NullReferenceException. The setter changes the value on the settings object itself, not a
    ''' page-local copy, so later reads through the same helpers see the change. Every setting down
    ''' to OtherPich follows this pattern.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            ' Each read walks from the connection helper to the function helper to the constant
            ' holder. Nothing is cached on the page, so a value changed on the constant holder by
            ' other code is seen on the next read.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As Object)
            ' The change lands on the constant holder reached through this page object's
            ' connection helper. Page_Load builds that helper anew for each page object.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property

    Public Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property

    Public Property DEF_SQLdatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property

    Public Property DEF_SQLpassword() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property

    Public Property DEF_ShopDatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property

    Public Property DEF_QShopWebKey() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property

    Public Property DEF_KeyID() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property

    Public Property EnableSiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property

    Public Property SiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property

    Public Property weburl() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property

    Public Property HomePage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property

    Public Property HTMLname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property

    Public Property TemplateON() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property

    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property

    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property

    Public Property Discount0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property

    Public Property PriceNo0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property

    Public Property PriceShow0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property

    Public Property SP() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property

    Public Property epaymin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property

    Public Property DepositOutMin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property

    Public Property epay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property

    Public Property epay_v_mid() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property

    Public Property alipay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property

    Public Property alipay_email() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property

    Public Property alipay_yck() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property

    Public Property alipay_partner() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property

    Public Property HDFKcity() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property

    Public Property HDFKcityAll() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property

    Public Property lookpage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property

    Public Property looknewspage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property

    Public Property PnoNews() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property

    Public Property ClassSeoFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property

    Public Property ProductFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property

    Public Property NewFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property

    Public Property OtherHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property

    Public Property NewProHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property

    Public Property ClassSeoISPY() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property

    Public Property ClassSeoOK() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property

    Public Property LookPic() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property

    Public Property LookPicture() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property

    Public Property OtherPicw() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property

    ''' <summary>
    ''' Cookie and session names come from the cookie helper held by the connection helper, not from
    ''' the settings object above. They fail the same way if any link in the chain is Nothing.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            ' This goes through a different nested helper than the settings above. A Nothing in
            ' the cookie helper breaks these properties while the constant-holder properties can
            ' still be read.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property

    Public Property DEF_shopCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property

    Public Property DEF_HitCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property

    Public Property servName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property

    Public Property Csbefore() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property

    Public Property DEF_AdminCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property

    Public Property DEF_tempCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property

    ''' <summary>
    ''' Only delegates to the connection helper. This class keeps no open or closed state of its
    ''' own.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this right before it builds its command on conn and runs it.
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this only after DataTable.Load has copied the result into
        ' memory, so the rows stay available after the connection is closed.
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' Functions declared without As return Object. Callers receive whatever the helper returns,
    ''' unconverted, and must convert it themselves. Every function below is declared this way.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        Return (ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop())
    End Function

    ''' <summary>
    ''' Parameters are ByRef and are passed on ByRef. If the helper reassigns a parameter, the
    ''' caller's variable changes too. When the caller passes a property, Visual Basic copies the
    ''' value in and writes it back to the property after the call. All forwarding functions below
    ''' pass their arguments this way.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        Return (ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath))
    End Function

    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        Return (ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset))
    End Function

    Public Function getEnglish(ByRef HtmlShop_Str)
        Return (ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str))
    End Function

    Public Function pinyin(ByRef chinese)
        Return (ASPX_System_Conn.ASPX_System_Function.pinyin(chinese))
    End Function

    Public Function ReplaceConstChar(ByRef strChar)
        Return (ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar))
    End Function

    Public Function getFileContents(ByRef strIncludeFile)
        Return (ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile))
    End Function

    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        Return (ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text))
    End Function

    Public Function opFileExist(ByRef strFilePathName)
        Return (ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName))
    End Function

    Public Function opPathExist(ByRef strFilePath)
        Return (ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath))
    End Function

    Public Function CreateTxtFile(ByRef strFilePathName)
        Return (ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName))
    End Function

    Public Function CreateDIR(ByRef LocalPath)
        Return (ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath))
    End Function

    Public Function getHTTPPage(ByRef Path)
        Return (ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path))
    End Function

    Public Function GetBody(ByRef url)
        Return (ASPX_System_Conn.ASPX_System_Function.GetBody(url))
    End Function

    Public Function BytesToBstr(ByRef body, ByRef Cset)
        Return (ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset))
    End Function

    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        Return (ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile))
    End Function

    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink))
    End Function

    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink))
    End Function

    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        Return (ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0))
    End Function

    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        Return (ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID))
    End Function

    Public Function UpdateClassProNum()
        Return (ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum())
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg))
    End Function

    Public Function AutoConfirm(ByRef intDays)
        Return (ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays))
    End Function

    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit))
    End Function

    Public Function JoinChar(ByRef strUrl)
        Return (ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl))
    End Function

    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Return (ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset))
    End Function

    Public Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init passes a string literal here. A literal has no storage to write back
        ' to, so Visual Basic passes a temporary copy ByRef, and any reassignment by the helper is
        ' discarded.
        Return (ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent))
    End Function

    ''' <summary>
    ''' Request reading and SQL text formatting both live in the global helper reached through the
    ''' connection chain. This class adds no checks of its own. Whatever the helper returns for a
    ''' missing or malformed argument reaches the caller unchanged.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init does not go through this function. It reads reviewid with Request
        ' directly and applies its own IsNumeric and CLng conversion.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType))
    End Function

    Public Function FormatSQL(ByRef strChar)
        ' The page's own query binds reviewid as a command parameter. It does not format the value
        ' into the SQL text through this function.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar))
    End Function

    Public Function disHTMLEncode2(ByRef fString)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString))
    End Function

    Public Function HTMLEncode2(ByRef fString)
        ' HtmlShop_Page_Init sends message content through this helper encoder, while names and
        ' titles go through Server.HtmlEncode. A change to this helper's output therefore affects
        ' only the content paragraph of each message.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString))
    End Function

    Public Function dvHTMLEncode(ByRef fString)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString))
    End Function

    Public Function strGetTime(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate))
    End Function

    Public Function strGetDate(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate))
    End Function

    Public Function GetDateNum(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate))
    End Function

    Public Function strGetTimeM(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate))
    End Function

    Public Function strGetYM(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate))
    End Function

    Public Function strGetTimeHN(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate))
    End Function

    Public Function strGetTimeDHMS(ByRef intTimeS)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS))
    End Function

    Public Function GetRandNum(ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum))
    End Function

    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum))
    End Function

    Public Function CreateSerial()
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial())
    End Function

    Public Function EnSunCode(ByRef strCryptThis)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis))
    End Function

    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted))
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend))
    End Function

    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName))
    End Function

    Public Function GetAllSortID(ByRef intClassID)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID))
    End Function

    Public Function ReplaceGLable(ByRef strCode)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode))
    End Function

    Public Function GetGlobalSub(ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum))
    End Function

    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID))
    End Function

    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo))
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL))
    End Function

    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX))
    End Function

    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY))
    End Function

    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' This is the only forwarder that goes through the system helper on the function object
        ' rather than the global helper.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum))
    End Function

    ''' <summary>
    ''' Unlike the functions above, this goes to the admin-check helper rather than the connection
    ''' chain. It therefore fails only if that helper is Nothing, whatever the state of the
    ''' connection helper.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        Return (ASPX_System_CheckAdmin.ReplaceBadChar(strChar))
    End Function

    ''' <summary>
    ''' Style, site, score and mail settings from here on forward to the config helper instead of
    ''' the connection chain. They are available once that helper has been created, the third step
    ''' of HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Property StyleCss() As Object
        Get
            Return ASPX_System_SystemConfig.StyleCss
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.StyleCss = Value
        End Set
    End Property

    Public Property StylePath() As Object
        Get
            Return ASPX_System_SystemConfig.StylePath
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.StylePath = Value
        End Set
    End Property

    Public Property CssFileName() As Object
        Get
            Return ASPX_System_SystemConfig.CssFileName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.CssFileName = Value
        End Set
    End Property

    Public Property MainColor() As Object
        Get
            Return ASPX_System_SystemConfig.MainColor
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MainColor = Value
        End Set
    End Property

    Public Property MainPic() As Object
        Get
            Return ASPX_System_SystemConfig.MainPic
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MainPic = Value
        End Set
    End Property

    Public Property i() As Object
        Get
            Return ASPX_System_SystemConfig.i
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.i = Value
        End Set
    End Property

    Public Property StyleMain() As Object
        Get
            Return ASPX_System_SystemConfig.StyleMain
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.StyleMain = Value
        End Set
    End Property

    Public Property PictureSize() As Object
        Get
            Return ASPX_System_SystemConfig.PictureSize
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.PictureSize = Value
        End Set
    End Property

    Public Property MainWidth() As Object
        Get
            Return ASPX_System_SystemConfig.MainWidth
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MainWidth = Value
        End Set
    End Property

    Public Property WebName() As Object
        Get
            Return ASPX_System_SystemConfig.WebName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebName = Value
        End Set
    End Property

    Public Property WebDomain() As Object
        Get
            Return ASPX_System_SystemConfig.WebDomain
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebDomain = Value
        End Set
    End Property

    Public Property WebContact() As Object
        Get
            Return ASPX_System_SystemConfig.WebContact
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebContact = Value
        End Set
    End Property

    Public Property WebLogo() As Object
        Get
            Return ASPX_System_SystemConfig.WebLogo
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebLogo = Value
        End Set
    End Property

    Public Property WebBannerHTML() As Object
        Get
            Return ASPX_System_SystemConfig.WebBannerHTML
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebBannerHTML = Value
        End Set
    End Property

    Public Property WebNotify() As Object
        Get
            Return ASPX_System_SystemConfig.WebNotify
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.WebNotify = Value
        End Set
    End Property

    Public Property OPTsearch() As Object
        Get
            Return ASPX_System_SystemConfig.OPTsearch
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.OPTsearch = Value
        End Set
    End Property

    Public Property RegMsg() As Object
        Get
            Return ASPX_System_SystemConfig.RegMsg
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.RegMsg = Value
        End Set
    End Property

    Public Property MemShop() As Object
        Get
            Return ASPX_System_SystemConfig.MemShop
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MemShop = Value
        End Set
    End Property

    Public Property orderbyPRO() As Object
        Get
            Return ASPX_System_SystemConfig.orderbyPRO
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.orderbyPRO = Value
        End Set
    End Property

    Public Property RegScore() As Object
        Get
            Return ASPX_System_SystemConfig.RegScore
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.RegScore = Value
        End Set
    End Property

    Public Property RecScore() As Object
        Get
            Return ASPX_System_SystemConfig.RecScore
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.RecScore = Value
        End Set
    End Property

    Public Property Score2Desposit() As Object
        Get
            Return ASPX_System_SystemConfig.Score2Desposit
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.Score2Desposit = Value
        End Set
    End Property

    Public Property DeliveryMin() As Object
        Get
            Return ASPX_System_SystemConfig.DeliveryMin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.DeliveryMin = Value
        End Set
    End Property

    Public Property Score2VIP() As Object
        Get
            Return ASPX_System_SystemConfig.Score2VIP
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.Score2VIP = Value
        End Set
    End Property

    Public Property DFneedFee() As Object
        Get
            Return ASPX_System_SystemConfig.DFneedFee
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.DFneedFee = Value
        End Set
    End Property

    Public Property Income2Desposit() As Object
        Get
            Return ASPX_System_SystemConfig.Income2Desposit
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.Income2Desposit = Value
        End Set
    End Property

    Public Property RegNeedPass() As Object
        Get
            Return ASPX_System_SystemConfig.RegNeedPass
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.RegNeedPass = Value
        End Set
    End Property

    Public Property RegPassTimes() As Object
        Get
            Return ASPX_System_SystemConfig.RegPassTimes
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.RegPassTimes = Value
        End Set
    End Property

    Public Property ExitTimes() As Object
        Get
            Return ASPX_System_SystemConfig.ExitTimes
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.ExitTimes = Value
        End Set
    End Property

    Public Property NewProDate() As Object
        Get
            Return ASPX_System_SystemConfig.NewProDate
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.NewProDate = Value
        End Set
    End Property

    Public Property MailSMTP() As Object
        Get
            Return ASPX_System_SystemConfig.MailSMTP
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MailSMTP = Value
        End Set
    End Property

    Public Property MailName() As Object
        Get
            Return ASPX_System_SystemConfig.MailName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MailName = Value
        End Set
    End Property

    Public Property MailPWD() As Object
        Get
            Return ASPX_System_SystemConfig.MailPWD
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MailPWD = Value
        End Set
    End Property

    Public Property MailSign() As Object
        Get
            Return ASPX_System_SystemConfig.MailSign
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MailSign = Value
        End Set
    End Property

    Public Property MailType() As Object
        Get
            Return ASPX_System_SystemConfig.MailType
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MailType = Value
        End Set
    End Property

    Public Property OtherSet() As Object
        Get
            Return ASPX_System_SystemConfig.OtherSet
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.OtherSet = Value
        End Set
    End Property

    Public Property GBookEditTerm() As Object
        Get
            Return ASPX_System_SystemConfig.GBookEditTerm
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.GBookEditTerm = Value
        End Set
    End Property

    Public Property MsgSet() As Object
        Get
            Return ASPX_System_SystemConfig.MsgSet
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MsgSet = Value
        End Set
    End Property

    Public Property j() As Object
        Get
            Return ASPX_System_SystemConfig.j
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.j = Value
        End Set
    End Property

    Public Property MsgSubject() As Object
        Get
            Return ASPX_System_SystemConfig.MsgSubject
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.MsgSubject = Value
        End Set
    End Property

    Public Property HTMLon() As Object
        Get
            Return ASPX_System_SystemConfig.HTMLon
        End Get
        Set(ByVal Value As Object)
            ASPX_System_SystemConfig.HTMLon = Value
        End Set
    End Property

    ''' <summary>
    ''' The messaging functions depend on the messaging helper alone. They throw
    ''' NullReferenceException if HtmlShop_InitIncludeFiles stopped before creating it, or after
    ''' HtmlShop_UnloadIncludeFiles has cleared it.
    ''' </summary>
    Public Function MsgReplaceGlobal(ByRef strSubject, ByRef strUname)
        Return (ASPX_System_FunctionMessage.MsgReplaceGlobal(strSubject, strUname))
    End Function

    Public Function ShopSendMsg(ByRef strToUname, ByRef strTitle, ByRef strSubject, ByRef intType, ByRef strFromName)
        Return (ASPX_System_FunctionMessage.ShopSendMsg(strToUname, strTitle, strSubject, intType, strFromName))
    End Function

    Public Function ShopSendEmail(ByRef strToEmail, ByRef strTitle, ByRef strSubject)
        Return (ASPX_System_FunctionMessage.ShopSendEmail(strToEmail, strTitle, strSubject))
    End Function

    ''' <summary>
    ''' The message reviewid with the replies to it.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both locals are untyped Object, so every member call on cmd and k below is late-bound
        ' and resolved at run time. In the loop, k takes each DataRow of the result in turn.
        Dim cmd, k
        ' The default indexer of HttpRequest searches the query string, form, cookies and server
        ' variables in that order. A form field or cookie named reviewid is used when the query
        ' string has none, and a value missing from all four gives Nothing.
        reviewid = Request("reviewid")
        ' IsNumeric accepts forms that CLng later rounds or rejects. For example, 2.5 passes and
        ' CLng later gives 2, because it rounds halves to the nearest even number. A twenty-digit
        ' string also passes, but CLng then throws OverflowException after OpenConn has already
        ' run. Nothing, or text such as abc, becomes 0. The variable keeps the raw text otherwise,
        ' so each use converts again.
        If Not IsNumeric(reviewid) Then reviewid = 0
        ' The connection is needed only for the query and the load. CloseConn follows as soon as
        ' the rows are copied into the table.
        OpenConn()
        ' One parameter serves both conditions: the message with that id and every row whose
        ' reviewid points at it. ORDER BY id fixes the row order that the first-row check below
        ' relies on. For reviewid 7 with replies 9 and 12, the table holds ids 7, 9 and 12 in that
        ' order.
        cmd = New MySqlConnector.MySqlCommand("SELECT id, owner, mtype, title, content, FromName, AddTime FROM HtmlShop_Message WHERE id=@id OR reviewid=@id ORDER BY id", conn)
        ' CLng converts the request text here, and the same conversion is repeated for the check,
        ' the loop and the link, so all four see one number. AddWithValue takes the parameter's
        ' type from the Long it receives.
        cmd.Parameters.AddWithValue("@id", CLng(reviewid))
        ' A DataTable keeps the rows in memory, so the connection can be closed before any output
        ' is written.
        rs = New System.Data.DataTable()
        ' Load reads the result into the table before returning and takes the column names from
        ' the SELECT list. That is why the loop can index each row by id, owner, mtype, title,
        ' content, FromName and AddTime.
        rs.Load(cmd.ExecuteReader())
        ' If ExecuteReader or Load throws, this call is skipped and the exception leaves the page
        ' with the connection as OpenConn left it.
        CloseConn()
        ' OrElse stops before Rows(0) on an empty table, where indexing would throw. The id
        ' comparison is late-bound between the column value and a Long. For reviewid 7 where
        ' message 7 is gone but replies 9 and 12 remain, the first row is 9, not 7, so
        ' MessageError is called. For input abc the value is 0, and MessageError is called unless
        ' a row with id 0 exists.
        If rs.Rows.Count = 0 OrElse rs.Rows(0)("id") <> CLng(reviewid) Then MessageError("消息不存在。")
        ' The page writes its markup directly with Response.Write rather than through controls.
        ' The opening tags written here must stay in step with the closing tags written after the
        ' loop.
        Response.Write("<html><head><meta charset=""utf-8""><title>查看消息</title></head><body><h3>查看消息</h3>")
        ' Rows come back in id order, so once the check above passes, the requested message prints
        ' first and the replies follow by ascending id.
        For Each k In rs.Rows
            ' A row whose id equals the requested one gets no prefix, and every other row is
            ' labelled as a reply. IIf evaluates both of its value arguments before choosing, so
            ' owner and FromName are both read for every row. When mtype is 1, the owner column is
            ' shown as the sender; otherwise FromName is. Title and name go through
            ' Server.HtmlEncode, content goes through HTMLEncode2, and AddTime is written with its
            ' own ToString.
            Response.Write("<div><p>" & IIf(k("id") = CLng(reviewid), "", "回复 ") & Server.HtmlEncode(IIf(k("mtype") = 1, k("owner"), k("FromName"))) & " " & k("AddTime").ToString() & "：<b>" & Server.HtmlEncode(k("title")) & "</b></p><p>" & HTMLEncode2(k("content")) & "</p></div><hr>")
        Next
        ' The link carries CLng(reviewid) rather than the raw request text, so it names the same
        ' number that was looked up. An input of 2.5 yields reviewid=2 in the link.
        Response.Write("<p><a href=""ReplyMessage.aspx?reviewid=" & CLng(reviewid) & """>回复</a> <a href=""UserMessage.aspx"">返回站内消息</a></p></body></html>")
    End Sub
End Class
