Partial Public Class _System_Backup
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Assigned to this page in Page_Load and passed to each included object before its own init,
    ''' so those objects can call back into the page.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object
    ''' <summary>
    ''' Untyped, so it is Object. HtmlShop_Page_Init fills it from the posted Action field on each
    ''' request and compares it with "Backup". A plain GET leaves it Nothing, which compares
    ''' unequal, so only the file list is shown.
    ''' </summary>
    Public HtmlShop_Action

    ''' <summary>
    ''' Declared without a type, so each of these is Object and every member access on it is
    ''' resolved at run time.
    ''' </summary>
    Public BackupData, objFSO, backname, dbbakurl, Mdbpath
    Public Fso
    Public SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

    ''' <summary>
    ''' Both include objects stay Nothing until HtmlShop_InitIncludeFiles runs, and become Nothing
    ''' again after HtmlShop_UnloadIncludeFiles. Every forwarding member below dereferences one of
    ''' them, so it throws NullReferenceException outside that window.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Kept apart from ASPX_System_Conn. Dropping or replacing one does not affect the other, and
    ''' the connection-backed members keep working even while this one is Nothing.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Creates the two include objects. Each gets the host reference before its own init runs, so
    ''' an init that reaches back into the page finds it already set.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

        ' ASP.NET builds a new page instance per request, so this connection object belongs to
        ' this page instance only.
        ASPX_System_Conn = New _System_Conn
        ' Must precede the init call below. Reversed, the connection object would initialise
        ' without a host reference.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' This init finishes before the admin-check object is even created. If that object's init
        ' reaches back through the host into any connection-backed member of this page, the
        ' connection object is already initialised.
        Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' Same rule as for the connection object: the host reference must be set before the
        ' admin-check object initialises.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

    End Sub

    ''' <summary>
    ''' Not called from Page_Load. Each include is unloaded before its reference is dropped. Calling
    ''' this without a prior HtmlShop_InitIncludeFiles, or calling it twice, throws
    ''' NullReferenceException, because its first line dereferences ASPX_System_Conn.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

        ' The connection is unloaded and dropped before the admin-check object is touched. During
        ' the admin-check unload, every connection-backed member of this page already throws, so
        ' an unload that calls back into the host can only use ReplaceBadChar, the shared
        ' properties and the plain fields.
        Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Once the reference is dropped, the connection, settings and helper members are unusable
        ' until the next init.
        ASPX_System_Conn = Nothing

        ' If this call throws, the reference on the next line is never cleared, and a later init
        ' would simply overwrite it.
        Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing

    End Sub

    ''' <summary>
    ''' Order matters here. The host reference is set first, then the includes are created and
    ''' initialised, and HtmlShop_Page_Init runs last, so anything it reads through the forwarding
    ''' members is already in place.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must come before HtmlShop_InitIncludeFiles, which hands this value to each include. If
        ' it ran later, the includes would receive Nothing as their host.
        HtmlShop_Host_Class_Object = Me

        ' From here on, both include objects exist for the rest of this request's page instance.
        Call HtmlShop_InitIncludeFiles()

        ' Runs only after both includes exist. Moved above HtmlShop_InitIncludeFiles, any
        ' forwarding member it touched would throw NullReferenceException.
        Call HtmlShop_Page_Init()

    End Sub

    ''' <summary>
    ''' Shared and fixed, so readable without a page instance, before or after the includes exist.
    ''' Unlike every other member here, it never touches ASPX_System_Conn.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            ' Returns the same literal on every read, typed as Object, so callers that need a
            ' String must convert it.
            Return "<QShopWebCode0>"
        End Get
    End Property
    ''' <summary>
    ''' Follows the pattern of QShopWebCode0 with its own literal. The two are independent, and
    ''' HtmlShop_Page_Init reads neither.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return "<QShopWebCode1>"
        End Get
    End Property
    ''' <summary>
    ''' The page keeps no state of its own for these members. Each property reads and writes the
    ''' field on ASPX_System_Conn, so a value set through the page is what the connection object
    ''' holds. Assigning rs, rs1, rs2 or sql replaces the value any other code reads through the
    ''' same property.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' Each read goes straight to the connection object's field, so the page holds no
            ' cached copy that could fall out of step.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.conn = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwarded like conn. The page adds no validation, so any Object assigned here is stored on
    ''' the connection object as given.
    ''' </summary>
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
    ''' <summary>
    ''' rs, rs1 and rs2 are three separate slots on one shared object. Code that keeps two record
    ''' sets open at once must use different slots, or the second assignment replaces the first.
    ''' </summary>
    Public Property rs() As Object
        Get
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    Public Property rs1() As Object
        Get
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
    ''' <summary>
    ''' Holds one value at a time on the connection object, so a read after another caller's
    ''' assignment returns that caller's text.
    ''' </summary>
    Public Property sql() As Object
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    ''' <summary>
    ''' g_Key and ProPrice live on the connection object itself, not on the constants object that
    ''' holds the settings further down.
    ''' </summary>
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
    ''' The shop settings sit two levels down, on the constants object reached through the
    ''' connection's function object. Each setter writes straight to that object's member, so the
    ''' change is seen by everything reading it through ASPX_System_Conn for the rest of the page's
    ''' life.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            ' The chain through ASPX_System_Function and then ASPX_System_Const is evaluated anew
            ' on every read and write. If either nested reference is Nothing, the access throws
            ' NullReferenceException, and replacing either object changes what every property in
            ' this group reads.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As Object)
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
            ' HtmlShop_Page_Init reads this at the moment a backup is requested and places it
            ' after -h on the mariadb-dump command line.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Property DEF_SQLdatabase() As Object
        Get
            ' Read twice per backup in HtmlShop_Page_Init: once as the database argument at the
            ' end of the mariadb-dump command, and once as the prefix of the default file name.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Property DEF_SQLusername() As Object
        Get
            ' Becomes the value after -u on the mariadb-dump command line.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Property DEF_SQLpassword() As Object
        Get
            ' HtmlShop_Page_Init does not put this on the command line. It hands the value to the
            ' child process through the MYSQL_PWD environment variable.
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
    ''' <summary>
    ''' Each settings property has a getter and a setter with the same chain. A new setting must use
    ''' the same path in both, or writes would land on a different object from the one reads come
    ''' from.
    ''' </summary>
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
    ''' <summary>
    ''' weburl and HomePage, like the rest of this group, are exposed as Object, so callers that
    ''' concatenate them rely on run-time conversion.
    ''' </summary>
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
    ''' Cookie and session names come from the connection's cookie-settings object rather than from
    ''' the constants object, so they follow whatever that object holds.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            ' This group is two levels deep only, unlike the settings above.
            ' ASPX_System_SetCookies hangs directly off the connection object, so these members do
            ' not depend on ASPX_System_Function.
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
    ''' <summary>
    ''' The admin cookie, session and rank names are writable through the page like every other name
    ''' here. A write changes the name that every later reader of ASPX_System_SetCookies sees.
    ''' </summary>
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
    ''' The connection's lifetime is handled by ASPX_System_Conn; the page only forwards these two
    ''' calls.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init never calls OpenConn or CloseConn. The backup reaches the database
        ' through a separate mariadb-dump process, not through conn.
        Call ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' Forwarded without any check, so what happens when it is called before OpenConn is left
        ' to the connection object.
        Call ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' From here on the helpers pass their arguments ByRef, so if a helper assigns to a parameter,
    ''' the caller's variable changes too. None declares a return type, so each returns Object.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        ' Takes no arguments, so the ByRef note does not apply here. The result is whatever the
        ' function object returns, as Object.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    Public Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar)
        ' HtmlShop_Page_Init calls this with CStr of a form field. Because that argument is an
        ' expression, not a variable, a ByRef write-back has nowhere to go, and only the return
        ' value matters there.
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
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
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ' Unlike ShowPageNav, this takes the total count, page size and current page as separate
        ' arguments. All four pass through in that order unchecked, so a zero page size reaches
        ' the helper as given.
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
    Public Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init calls this when the dump fails, with a message holding the
        ' mariadb-dump exit code. Its return value is discarded there.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' The request, SQL-text, encoding, date, random and URL helpers come from
    ''' ASPX_System_FunctionGlobal, one level below the other helpers. Arguments pass through
    ''' unchanged.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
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
    ''' <summary>
    ''' intTimeS is forwarded as given; any range or unit rule is left to the helper it calls.
    ''' </summary>
    Public Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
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
        ' TabName, StrLimit and FieldName reach the helper exactly as given. The page does no
        ' quoting or escaping on them.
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
        ' All five arguments pass through in the same order, each ByRef, so the helper's writes to
        ' any of them reach the caller's variables.
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' GetAuctionRec is the only helper taken from ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' This is the only member served by the admin-check object, so it needs ASPX_System_CheckAdmin
    ''' initialised, not just the connection.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ' Does not go through ASPX_System_Conn. It keeps working in the step of
        ' HtmlShop_UnloadIncludeFiles where the connection is already Nothing but the admin-check
        ' object is still set.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Backs the shop's database up with mariadb-dump into App_Data/Backup/backname (by default
    ''' the database's name and the time), and lists the backups there.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Untyped, so each item from GetFiles arrives as Object, and Name, Length and
        ' LastWriteTime on it are bound at run time.
        Dim k
        ' The trailing slash matters because the backup file name is appended to this string
        ' without a separator. With a name of a.sql the path becomes ~/App_Data/Backup/a.sql,
        ' while without the slash it would be ~/App_Data/Backupa.sql. Server.MapPath resolves the
        ' leading tilde against the application root, and ASP.NET does not serve App_Data contents
        ' to browsers.
        dbbakurl = "~/App_Data/Backup/"
        ' Runs on every request, whether or not a backup is asked for. Directory.CreateDirectory
        ' does nothing if the folder already exists. Having the folder in place lets mariadb-dump
        ' write its result file there and lets the listing below call GetFiles without failing on
        ' a missing folder.
        System.IO.Directory.CreateDirectory(Server.MapPath(dbbakurl))
        ' Read from the posted form only, so an Action in the query string is ignored. On a GET
        ' the field is absent and this is Nothing.
        HtmlShop_Action = Request.Form("Action")
        ' Written before any backup runs, so the heading comes before the result message and the
        ' table in the output.
        Response.Write("<html><head><meta charset=""utf-8""><title>备份数据</title></head><body><h3>备份数据</h3>")
        ' Only the exact value posted by the form below enters this branch. Any other Action
        ' value, or none, goes straight to the listing.
        If HtmlShop_Action = "Backup" Then
            ' CStr turns the posted Object into a String before ReplaceConstChar gets it. The
            ' cleaned result is used as the file name as it stands, with no extension added.
            backname = ReplaceConstChar(CStr(Request.Form("backname")))
            ' When the field is empty, the name is built from the database name and the current
            ' server time. Format with yyyyMMddHHmmss yields 14 digits: four for the year, then
            ' two each for month (MM), day, 24-hour hour (HH), minute (mm) and second. Swapping MM
            ' and mm would put minutes where the month belongs. For a database named shop at
            ' 09:05:07, the name ends in 090507.sql after the date digits. Two requests in the
            ' same second produce the same name.
            If backname = "" Then backname = DEF_SQLdatabase & "_" & Format(Now, "yyyyMMddHHmmss") & ".sql"
            ' Maps the app-relative path to the physical file path. The external process needs
            ' this, because mariadb-dump knows nothing of the tilde notation.
            Mdbpath = Server.MapPath(dbbakurl & backname)
            ' mariadb-dump is started by bare name, so it must be on the worker process's PATH.
            ' --no-defaults keeps it from reading any option files, so only the arguments given
            ' here apply. --result-file makes it write the dump straight to Mdbpath instead of
            ' standard output, and the double quotes around the path keep spaces in it intact
            ' through argument parsing. The database name comes last as the positional argument.
            BackupData = New System.Diagnostics.ProcessStartInfo("mariadb-dump", "--no-defaults -h " & DEF_SQLserver & " -u " & DEF_SQLusername & " --result-file=""" & Mdbpath & """ " & DEF_SQLdatabase)
            ' Required, because ProcessStartInfo only applies EnvironmentVariables when the
            ' process starts without the shell. Process.Start throws InvalidOperationException if
            ' environment variables are set while UseShellExecute is True.
            BackupData.UseShellExecute = False
            ' MariaDB and MySQL client tools read the password from MYSQL_PWD, so it never appears
            ' in the child's command line. The first access to EnvironmentVariables copies the
            ' current process environment, so the child also inherits this process's other
            ' variables, PATH included.
            BackupData.EnvironmentVariables("MYSQL_PWD") = DEF_SQLpassword
            ' objFSO holds the started Process here. Start throws if mariadb-dump cannot be found,
            ' and that exception ends this method before the result message and the listing.
            objFSO = System.Diagnostics.Process.Start(BackupData)
            ' Blocks the request until the dump finishes, with no timeout. The exit code can only
            ' be read after the process has exited, so this wait must come before the check on the
            ' next line.
            objFSO.WaitForExit()
            ' A nonzero exit code means mariadb-dump reported failure, and that code is included
            ' in the message passed to MessageError. An exit code of 0 skips this.
            If objFSO.ExitCode <> 0 Then MessageError("备份失败，mariadb-dump 返回 " & objFSO.ExitCode & "。")
            ' backname can come straight from the posted form, so it is HTML-encoded before being
            ' echoed.
            Response.Write("<p class=""msg"">已备份到 " & Server.HtmlEncode(backname) & "。</p>")
        End If
        ' The listing runs on every request, and after any backup in the same request, so a newly
        ' written file already appears in it.
        Response.Write("<table border=""1""><tr><th>备份文件</th><th>大小（字节）</th><th>时间</th></tr>")
        ' GetFiles returns only the files at the top level of the backup folder, in no guaranteed
        ' order. It includes every file there, not only dumps made by this page.
        For Each k In New System.IO.DirectoryInfo(Server.MapPath(dbbakurl)).GetFiles()
            ' Length is the size in bytes. LastWriteTime is the server's local time, turned into
            ' text by string concatenation using the current culture. The name is encoded because
            ' files in the folder can carry any name.
            Response.Write("<tr><td>" & Server.HtmlEncode(k.Name) & "</td><td>" & k.Length & "</td><td>" & k.LastWriteTime & "</td></tr>")
        Next
        ' The form posts back to this same page with a hidden Action of Backup, which is what the
        ' check near the top of this method looks for. Leaving the name box empty selects the
        ' date-based default name.
        Response.Write("</table><form method=""post"" action=""System_Backup.aspx""><input type=""hidden"" name=""Action"" value=""Backup"">" & _
            "备份文件名 <input name=""backname""> （空则按日期命名） <input type=""submit"" value=""备份""></form></body></html>")
    End Sub
End Class
