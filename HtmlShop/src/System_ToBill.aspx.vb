Partial Public Class _System_ToBill
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Reference handed to both helpers before their own setup runs, so they can call back into
    ''' this page. It stays Nothing until Page_Load assigns it.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' These page fields are declared without a type, so each is an Object and holds Nothing until
    ''' something assigns it.
    ''' </summary>
    Public sid
    ''' <summary>
    ''' Holds the same amount as RealPay once the deposit has been charged, and that amount is what
    ''' the order's PayAll column receives.
    ''' </summary>
    Public PayAll
    ''' <summary>
    ''' Set to the fixed payment-method label just before the order row is updated, and written to
    ''' the order's DPway column.
    ''' </summary>
    Public DPway
    Public goods
    Public i
    ''' <summary>
    ''' Loaded from the order's dfee column and added into RealPay along with SumPay and adjust.
    ''' </summary>
    Public Dnet
    ''' <summary>
    ''' Loaded from the order's SumPay column and used as the base of the charge.
    ''' </summary>
    Public SumPay
    ''' <summary>
    ''' Loaded from the order's adjust column and added as it stands, so a negative value lowers the
    ''' charge. For example, SumPay 100, dfee 10 and adjust -5 give 105.
    ''' </summary>
    Public adjust
    ''' <summary>
    ''' The total taken from the member's deposit. The same value goes to the deposit update, the
    ''' account log row, the order's PayAll and RealPay columns and the log text.
    ''' </summary>
    Public RealPay
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    ''' <summary>
    ''' Loaded from the order's state column. Only orders whose state is below 2 may be settled, and
    ''' a successful settlement writes 2 back.
    ''' </summary>
    Public state
    ''' <summary>
    ''' Created fresh on every load by HtmlShop_InitIncludeFiles. Nearly every property and function
    ''' below reads through this field, so any of them throws NullReferenceException if used before
    ''' that call.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Second helper, built the same way as the connection helper. ReplaceBadChar is the only
    ''' member here that forwards to it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Each helper is given the host reference before its own HtmlShop_InitIncludeFiles runs.
    ''' Swapping those two lines would let a helper's setup see Nothing as its host. The connection
    ''' helper is set up first, then the admin check helper.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' A fresh instance on every call. Calling this twice replaces the earlier helper without
        ' running its unload.
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The helper's own setup runs only after its host is set, so it can already reach back
        ' into this page.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' Built only after the connection helper has finished its setup, so by then the page's
        ' ASPX_System_Conn field is assigned. Any call this helper makes through the host to a
        ' forwarding member therefore reaches a live object.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Each helper's own unload runs before its field is cleared. Calling this before
    ''' HtmlShop_InitIncludeFiles, or twice, throws because the fields are already Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' The connection helper is unloaded before the admin check helper, the same order in which
        ' they were set up.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' After this, every forwarding member on the page fails until the helpers are created
        ' again.
        ASPX_System_Conn = Nothing
        ' Clearing the connection helper first does not affect this call, because this call goes
        ' only through ASPX_System_CheckAdmin.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ' After this, ReplaceBadChar also fails until the helpers are created again.
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' The order matters: the host reference first, then the helpers, then the page's own
    ''' processing. That processing can rely on every forwarding member below working.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must come before HtmlShop_InitIncludeFiles, which copies this value into each helper.
        HtmlShop_Host_Class_Object = Me
        ' Here the host reference is already Me, so each helper receives the live page.
        Call HtmlShop_InitIncludeFiles()
        ' Runs the settlement. It can use conn, rs, SP, MessageError and the other forwarding
        ' members only because the helpers now exist.
        Call HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' Shared and read-only, so it can be read without a page instance. It does not go through
    ''' either helper.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            ' No lookup takes place. Each read returns the same literal.
            QShopWebCode0 = ""
        End Get
    End Property
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            QShopWebCode1 = ""
        End Get
    End Property
    ''' <summary>
    ''' Connection and recordset state is not stored on the page. Reads and writes go straight to
    ''' the connection helper, so a value set here is what that helper itself sees next.
    ''' </summary>
    Public Property conn()
        Get
            ' The value stored here is whatever the connection helper holds. HtmlShop_Page_Init
            ' passes it to every MySqlCommand it builds, so OpenConn must already have opened it.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr()
        Get
            ' The get and the set are plain forwards. No caching takes place, so the next OpenConn
            ' sees the new value.
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db()
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    Public Property rs()
        Get
            ' HtmlShop_Page_Init assigns a new DataTable through this property. The table
            ' therefore ends up on the connection helper, and a later read, from here or from the
            ' helper, returns that same table.
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            ' Same pattern as rs: storage lives only on the connection helper.
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2()
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    ''' <summary>
    ''' The page and the connection helper read and write the same sql property.
    ''' </summary>
    Public Property sql()
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key()
        Get
            ' Untyped, so any value passes through as Object with no conversion here.
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice()
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Settings are reached two objects deep, through the connection helper's function helper. A
    ''' write here changes that object rather than anything held by the page.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            ' Each get walks three references: the connection helper, its function helper and that
            ' helper's settings object. A Nothing at any step throws NullReferenceException.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ' The value goes onto the settings object, which is shared by every caller that
            ' reaches it through this chain.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname()
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    ''' <summary>
    ''' Forwarded like the other settings. The page keeps no value of its own.
    ''' </summary>
    Public Property DEF_SQLpassword()
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ' A read or write reaches the settings object on each call. No copy stays on the page.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            ' Same three-step chain as the other settings. Nothing is transformed on the way.
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl()
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage()
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname()
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON()
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName()
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName()
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine()
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0()
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0()
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP()
        Get
            ' HtmlShop_Page_Init puts this value straight in front of the formatted amount in its
            ' shortage message. With RealPay 12.5 the message shows this value followed by 12.50.
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    ''' <summary>
    ''' Payment settings are read through the same chain as the other settings. The page stores none
    ''' of them.
    ''' </summary>
    Public Property epaymin()
        Get
            ' Forwarded through the same chain, so it reflects the settings object at the moment
            ' of reading.
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key()
        Get
            ' Read and written only on the settings object, never held in a page field.
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key()
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email()
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck()
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner()
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity()
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    Public Property lookpage()
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage()
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews()
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property ClassSeoFolder()
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder()
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder()
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic()
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture()
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw()
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich()
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' Cookie and session names live on the cookie helper owned by the connection helper, not on
    ''' the function helper's settings object.
    ''' </summary>
    Public Property MyHost()
        Get
            ' Goes through ASPX_System_SetCookies on the connection helper, so a Nothing in that
            ' field throws here, even when the function helper chain is intact.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            ' Same route as MyHost. The name is stored only on the cookie helper.
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies()
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession()
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies()
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies()
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies()
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies()
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName()
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore()
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property DEF_AdminCookies()
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            ' Same route through ASPX_System_SetCookies as the other cookie and session names.
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
    ''' <summary>
    ''' Opening and closing are left to the connection helper, which owns conn and the recordsets
    ''' exposed above.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this before building any command, because each command is
        ' created on conn.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this on each refusal path before MessageError, and once more
        ' before the redirect.
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' The utility functions below all forward ByRef parameters straight through. If the helper
    ''' reassigns a parameter, the caller's variable changes as well.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' Parameters are untyped, so they arrive as Object. Any type checking happens in the helper at
    ''' run time.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        ' Filepath is passed ByRef, so if a property is given as the argument, VB writes the
        ' helper's final parameter value back through that property's setter.
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ' Both arguments are forwarded in the order received, and the result is returned
        ' unchanged.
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
    ''' <summary>
    ''' Both paging helpers are forwarded unchanged. They differ only in the parameters they take,
    ''' and neither one is adjusted here.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' All five arguments are passed ByRef, so any change the helper makes to pages, page or
        ' the others shows up in the caller's variables.
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ' Takes total, per-page and current page instead of the five-argument form above. The
        ' result is returned unchanged.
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
        ' intDays is forwarded unchanged. This wrapper applies no range or type check.
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' Six ByRef arguments forwarded in order. The returned value is passed back as it is.
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init uses this for each refusal and does not look at what it returns.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here on, calls go one level further down, into the function helper's global helper,
    ''' instead of the function helper itself.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' Both the parameter name and the type selector go through as given. Any checking happens
        ' in the global helper.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    ''' <summary>
    ''' The escaping itself happens in the global helper. The text passes through this wrapper
    ''' untouched.
    ''' </summary>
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
        ' Like the other date formatters below, it forwards dDate untouched, so dDate is given no
        ' conversion or Nothing check here.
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
        ' intTimeS is handed over as is. Any unit handling is up to the global helper.
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()
        ' Takes no arguments. Each call returns whatever the global helper produces at that
        ' moment.
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Function EnSunCode(ByRef strCryptThis)
        ' The text to encode is passed ByRef and reaches the global helper unchanged.
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    ''' <summary>
    ''' Pass-through only. Whatever the helper returns, including an error, reaches the caller
    ''' unchanged.
    ''' </summary>
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        ' The string, the length and the ending are passed ByRef in this order. The result is not
        ' shortened or padded here.
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    ''' <summary>
    ''' TabName, StrLimit and FieldName are handed over as given. This wrapper adds no escaping of
    ''' its own.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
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
        ' The two-argument-plus-ID form. SeoGetRealURL below adds ClassSeo as a fourth argument.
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
        ' Five ByRef arguments forwarded in order. The X and Y indexes are not range-checked here.
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' This is the only call forwarded to the system helper rather than the global one.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' Unlike the other utilities, this goes to the admin check helper. It therefore depends on
    ''' ASPX_System_CheckAdmin, not on the connection helper.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Settles an order (sid) from its member's deposit: RealPay = SumPay + delivery fee + adjust
    ''' comes off the deposit and into the account log, and the order becomes paid (state 2).
    ''' Refused when the deposit is short or the order is paid or cancelled already.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd is reused for all three commands. o holds the single order row read. username comes
        ' from that row, never from the request, so the deposit charged always belongs to the
        ' order's own member.
        Dim cmd, o, username
        ' Trim removes surrounding spaces, so " A1 " finds the order stored as "A1". Request
        ' searches its combined collections, so the value can come from the query string or from a
        ' form post.
        sid = Trim(Request("sid"))
        ' The connection must be open before any command below runs. The three commands share it.
        OpenConn()
        ' sid is bound as a parameter, not joined into the text. Only the five columns the
        ' settlement needs are read.
        cmd = New MySqlConnector.MySqlCommand("SELECT username, state, SumPay, dfee, adjust FROM HtmlShop_Order WHERE sid=@sid", conn)
        cmd.Parameters.AddWithValue("@sid", sid)
        ' Assigned through the rs property, so the table is stored on the connection helper rather
        ' than on the page.
        rs = New System.Data.DataTable()
        ' Load copies every returned row into the table, and the reader is not used again after
        ' this.
        rs.Load(cmd.ExecuteReader())
        ' Zero rows means no order has this sid. The sid is HTML-encoded because it comes from the
        ' request and is shown back in the message.
        If rs.Rows.Count = 0 Then CloseConn() : MessageError("没有订单 " & Server.HtmlEncode(sid) & "。")
        ' Only the first row is read. If several orders shared a sid, the UPDATE at the end would
        ' still match all of them by sid.
        o = rs.Rows(0)
        ' Each value arrives as Object straight from the DataRow. A NULL column comes through as
        ' DBNull.Value, and the addition below cannot use it.
        username = o("username") : state = o("state") : SumPay = o("SumPay") : Dnet = o("dfee") : adjust = o("adjust")
        ' Late-bound comparison: state 0 or 1 goes on to settle, and any value of 2 or more is
        ' refused before money moves.
        If state >= 2 Then CloseConn() : MessageError("订单 " & Server.HtmlEncode(sid) & " 已付款或已取消。")
        ' The charge is the order's total plus its delivery fee plus its adjustment. For example,
        ' SumPay 200, dfee 15 and adjust 0 give 215.
        RealPay = SumPay + Dnet + adjust
        ' The balance check and the subtraction happen in one statement, so a deposit is never
        ' taken below the charge. With Deposit 300 and a charge of 215 one row changes and 85
        ' remains. With Deposit 200 no row changes.
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_User SET Deposit=Deposit-@pay WHERE username=@name AND Deposit>=@pay", conn)
        ' Registered before @name. AddWithValue infers the MySQL type from RealPay's runtime type.
        cmd.Parameters.AddWithValue("@pay", RealPay)
        cmd.Parameters.AddWithValue("@name", username)
        ' Zero affected rows covers both a short balance and a username with no user row. Both
        ' cases get the same shortage message. FormatNumber with 2 decimals turns 215 into 215.00.
        If cmd.ExecuteNonQuery() = 0 Then CloseConn() : MessageError("会员 " & Server.HtmlEncode(username) & " 的预存款不足 " & SP & FormatNumber(RealPay, 2) & "。")
        ' Set only after the deposit has been charged, so a refusal above leaves both fields as
        ' they were.
        PayAll = RealPay : DPway = "预存款"
        ' Two statements in one command, so both run in a single round trip and share the
        ' parameter set. The first adds an outgoing entry of the charge to the member's account
        ' log with mtype 0. The second records the payment on the order.
        cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_InOut (owner, mtype, OutAmount, remark) VALUES (@name, 0, @pay, @remark); " & _
            "UPDATE HtmlShop_Order SET PayAll=@pay, RealPay=@pay, DPway=@dpway, state=2, OrderLog=CONCAT(OrderLog, @log) WHERE sid=@sid", conn)
        ' The same member name as the deposit update, so the log entry belongs to the account that
        ' was charged.
        cmd.Parameters.AddWithValue("@name", username)
        cmd.Parameters.AddWithValue("@pay", RealPay)
        ' The sid is joined into the remark text as it stands. It reaches the database as a bound
        ' value, so its characters need no escaping.
        cmd.Parameters.AddWithValue("@remark", "订单 " & sid & " 结算")
        ' The same label stored in the page field DPway.
        cmd.Parameters.AddWithValue("@dpway", DPway)
        ' Now() is rendered with the server's current culture. The & operator turns a Nothing
        ' AdminUserName into empty text, and vbCrLf ends each entry so repeated settlements stack
        ' one per line in OrderLog.
        cmd.Parameters.AddWithValue("@log", Now() & " " & AdminUserName & " 从预存款结算 " & FormatNumber(RealPay, 2) & vbCrLf)
        ' Added last, but MySqlConnector matches parameters by name, so order in the collection
        ' does not matter.
        cmd.Parameters.AddWithValue("@sid", sid)
        ' The affected-row count is not checked. Whatever the two statements change is final once
        ' this returns.
        cmd.ExecuteNonQuery()
        ' Closed before the redirect, since nothing after this point touches the database.
        CloseConn()
        ' The sid is URL-encoded so characters such as & or spaces cannot break the query string
        ' of the order view page.
        Response.Redirect("ViewOrder.aspx?sid=" & Server.UrlEncode(sid))
    End Sub
End Class
