Partial Public Class _System_VoteList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Untyped, so it is Object. It holds the page that owns the helpers, and Page_Load sets it to
    ''' Me before anything else runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' This page's own file name, kept as a constant alongside the page size.
    ''' </summary>
    Public Const strFileName = "VoteList.Aspx"
    ''' <summary>
    ''' Rows shown per page of the poll list. At 20 per page, 45 rows fill two full pages and leave
    ''' 5 on a third.
    ''' </summary>
    Public Const MaxPerPage = 20
    '------------------------------------------------------------------------------------------------
    Public page, totalPut, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Each page instance gets a new helper here when HtmlShop_InitIncludeFiles runs. The field is
    ''' Nothing before that and again after HtmlShop_UnloadIncludeFiles. Every forwarding property,
    ''' and every wrapper except ReplaceBadChar, reads through this field.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Apart from its own init and unload, this helper is used only by ReplaceBadChar.
    ''' HtmlShop_Page_Init never reaches it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Creates the two helper objects and hands each this page's host reference. It must run before
    ''' any member below is touched. Calling it again replaces both helpers with new instances, and
    ''' this routine does not unload the old ones.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        '  Default Page Init.
        ASPX_System_Conn = New _System_Conn
        ' The host is assigned before the helper's own init, so it is already in place when that
        ' init runs.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' This init runs before the admin helper is created. If it throws, ASPX_System_CheckAdmin
        ' stays Nothing while ASPX_System_Conn already holds a new instance.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        '  Default Page Init.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' Same rule as for the connection helper: the host is set first, then the helper
        ' initializes.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' If this init throws, the connection helper is already fully initialized and stays in its
        ' field, so a later unload will reach it.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Counterpart of HtmlShop_InitIncludeFiles. Each helper is unloaded before its field is
    ''' cleared. Calling this before init, or a second time, throws NullReferenceException because
    ''' the fields are then Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        '  Default Page Unload.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field only after the helper's unload means the unload runs on a live
        ' object. Swapping these two lines would call unload on Nothing.
        ASPX_System_Conn = Nothing

        '  Default Page Unload.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ' Once both fields are cleared, every forwarding member fails with NullReferenceException
        ' until HtmlShop_InitIncludeFiles runs again.
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Handles Me.Load ties this to the page's Load event, so the whole list is produced during
    ''' Load, with no other event handler in the class.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page stores itself as host before init. HtmlShop_InitIncludeFiles copies this field
        ' into both helpers, and on a fresh page the field is still Nothing, so without this line
        ' the helpers would receive Nothing.
        HtmlShop_Host_Class_Object = Me
        ' The helpers must exist before HtmlShop_Page_Init runs. Every forwarding property and
        ' function below dereferences ASPX_System_Conn or ASPX_System_CheckAdmin and throws
        ' NullReferenceException while either is Nothing.
        Call HtmlShop_InitIncludeFiles()
        ' All output is written inside this call through Response.Write. It returns only after the
        ' table and the pager have been sent.
        Call HtmlShop_Page_Init()
    End Sub


    ''' <summary>
    ''' Shared and ReadOnly, so it can be read through the class name without a page instance. Each
    ''' Get declares a new local and returns it, with nothing cached between calls.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0 As System.Object

        Get

            Dim CodeWords = ""

            Return CodeWords

        End Get


    End Property

    ''' <summary>
    ''' Same shape as ElreLorWebCode0: shared, read-only, and holding no state of its own.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1 As System.Object

        Get

            Dim CodeWords = ""

            Return CodeWords

        End Get


    End Property


    ''' <summary>
    ''' conn, rs, rs1, rs2 and sql live on the connection helper, not on this page. Reads and writes
    ''' go straight through, so a recordset assigned here is the same object the helper's own
    ''' routines see, and the reverse also holds.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' In a VB Get, assigning to the property's own name sets the value returned when the
            ' Get ends. Every forwarding getter below uses this form. Each read fetches the
            ' helper's current value, and nothing is cached on the page.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As Object)
            ' The write lands on the helper. HtmlShop_Page_Init builds its command from the conn
            ' getter, so the command receives whatever connection the helper holds at that moment.
            ASPX_System_Conn.conn = Value
        End Set
    End Property

    Public Property connstr() As Object
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property

    Public Property db() As Object
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.db = Value
        End Set
    End Property

    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init stores its DataTable through the setter below and then iterates
            ' it through this getter. The table lives on the helper until something overwrites rs.
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs = Value
        End Set
    End Property

    Public Property rs1() As Object
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property

    Public Property rs2() As Object
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property

    Public Property sql() As Object
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property

    ''' <summary>
    ''' g_Key is read from and written to the connection helper, like the other connection members.
    ''' </summary>
    Public Property g_Key() As Object
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property

    Public Property ProPrice() As Object
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' From here on the settings properties reach two levels down, through ASPX_System_Function
    ''' into ASPX_System_Const. Setting one changes the value on that object for everything that
    ''' reads it through the same connection helper. It is not a page-local copy.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As Object)
            ' The setter walks the same chain as the getter. If ASPX_System_Function or
            ' ASPX_System_Const is Nothing on the helper, reads and writes both throw
            ' NullReferenceException, even though ASPX_System_Conn itself exists.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property

    Public Property DEF_FSOname() As Object
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property

    Public Property DEF_SQLdatabase() As Object
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property

    Public Property DEF_SQLpassword() As Object
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property

    Public Property DEF_ShopDatabase() As Object
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property

    ''' <summary>
    ''' The page-side name differs from the member it reaches. Both directions go to DEF_QShopWebKey
    ''' on the constants object, so trace that name when following where the value is stored.
    ''' </summary>
    Public Property DEF_ElreLorWebKey() As Object
        Get
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value As Object)
            ' Writing here changes DEF_QShopWebKey for every reader of that constants object, not
            ' just for this page.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property

    Public Property DEF_KeyID() As Object
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property

    Public Property EnableSiteManageCode() As Object
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property

    Public Property SiteManageCode() As Object
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property

    Public Property weburl() As Object
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property

    Public Property HomePage() As Object
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property

    Public Property HTMLname() As Object
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property

    Public Property TemplateON() As Object
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property


    Public Property GradeName() As Object
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property


    Public Property Magazine() As Object
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property

    Public Property Discount0() As Object
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property

    Public Property PriceNo0() As Object
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property

    Public Property PriceShow0() As Object
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property

    Public Property SP() As Object
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property

    Public Property epaymin() As Object
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property

    Public Property DepositOutMin() As Object
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property

    Public Property epay_key() As Object
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property

    Public Property epay_v_mid() As Object
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property

    Public Property alipay_key() As Object
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property

    Public Property alipay_email() As Object
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property

    Public Property alipay_yck() As Object
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property

    Public Property alipay_partner() As Object
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property


    Public Property HDFKcity() As Object
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property

    Public Property HDFKcityAll() As Object
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property

    Public Property lookpage() As Object
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property

    Public Property looknewspage() As Object
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property

    Public Property PnoNews() As Object
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property


    Public Property ClassSeoFolder() As Object
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property

    Public Property ProductFolder() As Object
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property

    Public Property NewFolder() As Object
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property

    Public Property OtherHtmlName() As Object
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property

    Public Property NewProHtmlName() As Object
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property


    Public Property ClassSeoISPY() As Object
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property

    Public Property ClassSeoOK() As Object
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property


    Public Property LookPic() As Object
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property

    Public Property LookPicture() As Object
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property

    Public Property OtherPicw() As Object
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property

    ''' <summary>
    ''' Host and cookie names come from ASPX_System_SetCookies on the connection helper, not from
    ''' ASPX_System_Const. The same write-through rule applies.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value As Object)
            ' This chain depends on ASPX_System_SetCookies being set on the connection helper, and
            ' does not depend on ASPX_System_Function at all.
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property


    Public Property DEF_shopCookies() As Object
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property

    Public Property DEF_HitCookies() As Object
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property

    Public Property servName() As Object
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property

    Public Property Csbefore() As Object
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property

    Public Property DEF_AdminCookies() As Object
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property

    Public Property DEF_tempCookies() As Object
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property

    '描述：打开连接
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this before the vote count and the vote query. Both then run
        ' against whatever connection the helper holds after this call.
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Sub CloseConn()
        ' Closes that same helper-held connection. Recordsets in rs, rs1 and rs2 are also stored
        ' on the helper, and this wrapper does not touch them.
        ASPX_System_Conn.CloseConn()
    End Sub

    Public Function CheckSytavexHtmlShop()
        ' A function declared without As returns Object, so callers get late-bound values. The
        ' chain from ASPX_System_Conn is walked again on every call, so replacing ASPX_System_Conn
        ' through another init redirects every wrapper at once.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''' <summary>
    ''' These wrappers take untyped ByRef parameters, so the arguments are Object and calls are
    ''' bound late. If the called routine assigns to a parameter, the caller's variable changes as
    ''' well. A literal or an expression is passed as a temporary, and any change to it is lost.
    ''' </summary>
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
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function


    ''' <summary>
    ''' The path comes first and the text second, forwarded in that order. Both are Object, so
    ''' swapping them still compiles.
    ''' </summary>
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

    ''' <summary>
    ''' Both arguments are forwarded as given. The Cset value reaches the helper untouched.
    ''' </summary>
    Public Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    ''' <summary>
    ''' Here page is the parameter and shadows the page field. The field is read or changed only if
    ''' the caller passes it as the argument.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function


    ''' <summary>
    ''' The four arguments go through unchanged and in the same order. Swapping the total and
    ''' per-page arguments would still compile, because all of them are Object.
    ''' </summary>
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ' All four arguments stay ByRef through to the helper. A variable passed for
        ' intCurrentPage changes in the caller if the helper assigns to it.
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


    ''' <summary>
    ''' Inside this wrapper the MaxPerPage parameter shadows the class constant, so the argument
    ''' passed in is what gets forwarded. Passing the constant itself ByRef hands over a temporary
    ''' copy, so the callee cannot change it.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    ''' <summary>
    ''' The argument order is body, then file name, then charset. Because the parameters are
    ''' untyped, a swapped call still compiles.
    ''' </summary>
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From here through GetStr2D the calls go one level deeper, into ASPX_System_FunctionGlobal on
    ''' the connection helper's ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' This call passes through three objects. If ASPX_System_Function or
        ' ASPX_System_FunctionGlobal on the helper is Nothing, it throws NullReferenceException
        ' before SafeRequest runs.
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

    Public Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Public Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function


    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        ' The total is forwarded first and the count second. Both are untyped, so the compiler
        ' cannot catch a reversed pair.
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
        ' HtmlShop_Page_Init passes three string literals here. ByRef on a literal hands over a
        ' temporary, so nothing the helper assigns to these parameters reaches the caller.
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
        ' This takes the same first three arguments as GetRealURL, in the same order, plus
        ' ClassSeo as a fourth.
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        ' The five arguments keep their order: the two group strings, the 2D string, then the two
        ' indexes, X before Y.
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' This call goes through ASPX_System_FunctionSystem, unlike the neighbouring wrappers, which
    ''' use ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' This is the only wrapper routed to ASPX_System_CheckAdmin. It needs that helper to be
    ''' initialized, not the connection helper.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' The votes with paging, each with its style, its number of options and of votes, a link to
    ''' edit it and a button that deletes it through index.2.aspx.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both are declared without a type, so cmd and k are Object. Every member call on them,
        ' from Parameters to the row indexer, is bound at run time, and a misspelt member fails
        ' only when that line executes.
        Dim cmd, k
        ' The connection is opened before both database steps, the row count and the command. It
        ' is closed again as soon as the rows are buffered.
        OpenConn()
        ' totalPut counts every vote row with no join. The list query returns one row per vote
        ' because it groups on v.id, so the count and the paged rows agree. If the returned value
        ' cannot be read as a number, CLng throws InvalidCastException.
        totalPut = CLng(GetTabField("HtmlShop_Vote", "", "COUNT(*)"))
        ' Request("page") searches QueryString, Form, Cookies and ServerVariables in that order.
        ' Val reads the leading number: "3" gives 3, "12abc" gives 12, and "abc" or a missing
        ' value gives 0. CLng rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. A value
        ' beyond the Long range, such as "1e30", throws OverflowException.
        page = CLng(Val(Request("page")))
        ' Zero and negative values are clamped to the first page. There is no upper clamp: a page
        ' past the last one just gets an empty table, with the header and pager still written.
        If page < 1 Then page = 1
        ' The LEFT JOIN keeps votes that have no options. COUNT(o.id) skips the NULL option id and
        ' gives 0, and SUM over no matches gives NULL, which IFNULL turns into 0. Grouping on
        ' every non-aggregate column gives one row per vote, newest id first. LIMIT takes an
        ' offset and then a row count, both bound as parameters rather than spliced into the SQL
        ' text.
        cmd = New MySqlConnector.MySqlCommand("SELECT v.id, v.title, v.style, v.AddTime, COUNT(o.id) AS options, IFNULL(SUM(o.dscount), 0) AS votes FROM HtmlShop_Vote v LEFT JOIN HtmlShop_VoteOption o ON o.voteid=v.id GROUP BY v.id, v.title, v.style, v.AddTime ORDER BY v.id DESC LIMIT @skip, @take", conn)
        ' The offset is the number of rows on earlier pages. With 45 votes, page 1 skips 0, page 2
        ' skips 20, page 3 skips 40 and gets the last 5, and page 4 skips 60 and gets none.
        cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
        ' The same constant is later handed to ShowPage, so the query and the pager share one page
        ' size. Changing MaxPerPage changes both together.
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' The assignment goes through the rs property onto the connection helper and replaces
        ' whatever that helper held in rs.
        rs = New System.Data.DataTable()
        ' ExecuteReader needs the connection opened above. DataTable.Load reads the reader to the
        ' end and buffers every row, so the table stays usable after the connection closes. Column
        ' names come from the SELECT, so the aliases options and votes must match the names read
        ' in the loop.
        rs.Load(cmd.ExecuteReader())
        ' The connection closes before any HTML is written. The rows already sit in memory, and
        ' the rest of the routine only reads the table.
        CloseConn()
        ' The header row has seven columns, and each data row writes exactly seven cells in the
        ' same order, so adding a column means changing both strings. The add link points to
        ' _System_VoteAdd.aspx.
        Response.Write("<html><head><meta charset=""utf-8""><title>投票管理</title></head><body><h3>投票管理</h3><p><a href=""_System_VoteAdd.aspx"">添加投票</a></p>" & _
            "<table border=""1""><tr><th>标题</th><th>类型</th><th>选项</th><th>票数</th><th>添加时间</th><th>修改</th><th>删除</th></tr>")
        ' Each item is a DataRow, and k("name") reads a column by name. An empty result skips the
        ' loop, leaving the table with only its header row.
        For Each k In rs.Rows
            ' The title is HTML-encoded before output. IIf evaluates both labels and picks the
            ' first only when style equals 1, so any other value, 0 included, shows the second
            ' label. AddTime.ToString() uses the current culture's format. The edit link carries
            ' the id in its query string, and the delete form posts Action=Del and the id as
            ' hidden fields.
            Response.Write("<tr><td>" & Server.HtmlEncode(k("title")) & "</td><td>" & IIf(k("style") = 1, "多选", "单选") & "</td><td>" & k("options") & "</td><td>" & k("votes") & "</td><td>" & k("AddTime").ToString() & "</td>" & _
                "<td><a href=""_System_VoteEdit.aspx?id=" & k("id") & """>修改</a></td><td><form method=""post"" action=""index.2.aspx""><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""id"" value=""" & k("id") & """><input type=""submit"" value=""删除""></form></td></tr>")
        Next
        ' The pager HTML from ShowPage is appended after the closing table tag and before the body
        ' ends. The file name literal matches strFileName. The two True values fill ShowTotal and
        ' ShowAllPages, and totalPut passes the count of all votes rather than the rows shown on
        ' this page.
        Response.Write("</table>" & ShowPage("VoteList.Aspx", totalPut, MaxPerPage, True, True, "个投票") & "</body></html>")
    End Sub

End Class
