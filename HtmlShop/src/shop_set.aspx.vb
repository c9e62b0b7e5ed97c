' Serves the site settings page of the shop. It also re-exposes settings, connection state and
' helper functions that live in two per-request components. On each load the page records itself
' as host and builds a _System_Conn and a _System_CheckAdmin. It hands each component the host
' before running that component's own HtmlShop_InitIncludeFiles, then renders the form. Nearly
' every property and function below holds no state of its own: it reads, writes or calls straight
' through ASPX_System_Conn, usually via its ASPX_System_Function and ASPX_System_Const or
' ASPX_System_SetCookies members. These forwarding members therefore throw a
' NullReferenceException if used before HtmlShop_InitIncludeFiles has created the components, or
' after HtmlShop_UnloadIncludeFiles has cleared them.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_SetSite
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Page_Load sets this to the page before initialisation, and HtmlShop_InitIncludeFiles copies
    ''' it into each component. It must be set before that call, or the components receive Nothing.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object
    Public SystemCode As Object
    Public Sytavex_XML
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    ''' <summary>
    ''' Created anew in every HtmlShop_InitIncludeFiles call. It is the root of the chain that
    ''' almost every property and function in this class reads through, and it is Nothing before
    ''' initialisation and after unloading.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Created after ASPX_System_Conn during initialisation. Apart from the init and unload calls,
    ''' only ReplaceBadChar in this class calls into it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Shared and read-only, so this value is the same for every page instance and needs no
    ''' component. It is the only member here that is usable before HtmlShop_InitIncludeFiles.
    ''' ElreLorWebCode1 behaves the same way.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0
        Get
            ' Assigning to the property's own name inside Get sets the return value; there is no
            ' Return statement, so this assignment is what callers receive.
            ElreLorWebCode0 = "WEB_CODE_0_PLACEHOLDER"
        End Get
    End Property
    Public Shared ReadOnly Property ElreLorWebCode1
        Get
            ElreLorWebCode1 = "WEB_CODE_1_PLACEHOLDER"
        End Get
    End Property
    ''' <summary>
    ''' The database members from conn to ProPrice forward to fields of the connection component. A
    ''' get returns whatever that component holds at that moment, and a set replaces it there, so
    ''' code using either the page name or the component name sees the change. Declared without As,
    ''' each is typed Object and late-bound.
    ''' </summary>
    Public Property conn
        Get
            conn = ASPX_System_Conn.conn
        End Get
        Set(value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property


    Public Property db
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(value)
            ASPX_System_Conn.db = value
        End Set
    End Property

    ''' <summary>
    ''' rs, rs1 and rs2 are three separate slots on the connection component, and assigning one
    ''' through this page leaves the other two as they were.
    ''' </summary>
    Public Property rs
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(value)
            ASPX_System_Conn.rs = value
        End Set
    End Property

    Public Property rs1
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property

    Public Property rs2
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property

    ''' <summary>
    ''' The query text is stored on the connection component as well, so a value set here is what
    ''' component code reading ASPX_System_Conn.sql gets.
    ''' </summary>
    Public Property sql
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(value)
            ASPX_System_Conn.sql = value
        End Set
    End Property

    Public Property g_Key
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property

    Public Property ProPrice
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property

    ''' <summary>
    ''' From here to OtherPich each setting lives on ASPX_System_Const, reached through three
    ''' objects, and a Nothing at any hop raises NullReferenceException before the value is touched.
    ''' These setters only assign the field; they never call SaveSettings, so a change made through
    ''' them is not written out by this class.
    ''' </summary>
    Public Property IsSqlDataBase
        Get
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property

    Public Property DEF_FSOname
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property

    Public Property DEF_SQLserver
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property

    Public Property DEF_SQLdatabase
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property

    Public Property DEF_SQLusername
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property

    Public Property DEF_SQLpassword
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property

    Public Property DEF_ShopDatabase
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property

    Public Property DEF_ElreLorWebKey
        Get
            ' The page-side name differs from the field it maps to: DEF_ElreLorWebKey reads and
            ' writes DEF_QShopWebKey, so a search for either name has to cover both.
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property

    Public Property DEF_KeyID
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property

    Public Property EnableSiteManageCode
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property

    Public Property SiteManageCode
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property

    Public Property weburl
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property

    Public Property HomePage
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property

    Public Property HTMLname
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property

    Public Property TemplateON
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property

    Public Property GradeName
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(value)
            ' The setter casts to an Object array. An Object() or String() value passes through
            ' array covariance, and Nothing passes as Nothing. An Integer() or a single joined
            ' string such as "a|b" raises InvalidCastException. PriceName and Magazine below apply
            ' the same cast.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = CType(value, Object())
        End Set
    End Property

    Public Property PriceName
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = CType(value, Object())
        End Set
    End Property

    Public Property Magazine
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = CType(value, Object())
        End Set
    End Property

    ''' <summary>
    ''' Unlike the three array settings above, Discount0, PriceNo0 and PriceShow0 do no cast, so
    ''' whatever value is assigned is stored as given.
    ''' </summary>
    Public Property Discount0
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property

    Public Property PriceNo0
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property

    Public Property PriceShow0
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property

    Public Property SP
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property

    ''' <summary>
    ''' epaymin and DepositOutMin get no numeric or range check at this layer, so a string or a
    ''' negative number reaches the constants object unchanged.
    ''' </summary>
    Public Property epaymin
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property

    Public Property DepositOutMin
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property

    ''' <summary>
    ''' The epay and alipay settings from here to alipay_partner follow the same pass-through
    ''' pattern. Each value is held only on the constants object, and a read returns that object's
    ''' current field, including a value set earlier in the same request.
    ''' </summary>
    Public Property epay_key

        Get

            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value

        End Set

    End Property

    Public Property epay_v_mid

        Get

            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value

        End Set

    End Property


    Public Property alipay_key

        Get

            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value

        End Set

    End Property

    Public Property alipay_email

        Get

            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value

        End Set

    End Property

    Public Property alipay_yck

        Get

            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value

        End Set

    End Property

    Public Property alipay_partner

        Get

            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner

        End Get

        Set(value)

            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value

        End Set

    End Property

    Public Property HDFKcity
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property

    Public Property HDFKcityAll
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property

    Public Property lookpage
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property

    Public Property looknewspage
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property

    Public Property PnoNews
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property

    ''' <summary>
    ''' The folder and file-name settings are returned exactly as stored; this class builds no paths
    ''' from them and adds no separators.
    ''' </summary>
    Public Property ClassSeoFolder
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property

    Public Property ProductFolder
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property

    Public Property NewFolder
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property

    Public Property OtherHtmlName
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property

    Public Property NewProHtmlName
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property


    Public Property ClassSeoISPY
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property

    Public Property ClassSeoOK
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property

    Public Property LookPic
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property

    Public Property LookPicture
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property

    Public Property OtherPicw
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property

    Public Property OtherPich
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property


    ''' <summary>
    ''' The cookie and session settings from MyHost to DEF_tempCookies come from
    ''' ASPX_System_SetCookies on the connection component. That is a separate object from
    ''' ASPX_System_Const, reached in two hops instead of three, so it fails independently if that
    ''' member is Nothing.
    ''' </summary>
    Public Property MyHost
        Get
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property

    Public Property DEF_shopCookies
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property

    Public Property DEF_CartCookies
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property

    Public Property DEF_shopsession
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property

    Public Property DEF_CommendCookies
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property

    Public Property DEF_HitCookies
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property

    Public Property DEF_POPerCookies
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property

    Public Property DEF_BrowseCookies
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property

    Public Property servName
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property

    Public Property Csbefore
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property

    ''' <summary>
    ''' The admin cookie, session and rank names sit on the same component as the shop ones. A set
    ''' here changes the value that component holds for any later read through it.
    ''' </summary>
    Public Property DEF_AdminCookies
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property

    Public Property DEF_Adminsession
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property

    Public Property DEF_Adminrank
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property

    Public Property DEF_tempCookies
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property


    ''' <summary>
    ''' Opens through the connection component. conn, db and the record sets above then read that
    ''' component's fields, since this page keeps no connection of its own.
    ''' </summary>
    Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub

    ''' <summary>
    ''' Closes through the same component, so it pairs with OpenConn only while the same
    ''' ASPX_System_Conn instance is alive. A later HtmlShop_InitIncludeFiles replaces that
    ''' instance.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' The functions from here to MessageError call into ASPX_System_Function and return its result
    ''' unchanged. No argument is checked or converted on the way.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''' <summary>
    ''' Parameters are ByRef throughout these wrappers, so the wrapper's parameter refers to the
    ''' caller's variable. If the target also takes it ByRef, any change it makes is visible to the
    ''' caller after return.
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
    ''' ShowPageNav and ShowPageNav1 take their paging arguments in different orders and counts.
    ''' Both forward position for position, so an argument passed in the wrong slot reaches the
    ''' target in that wrong slot.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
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

    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From SafeRequest to GetStr2D the target is ASPX_System_FunctionGlobal, one hop below
    ''' ASPX_System_Function. These calls fail if that member is Nothing, even when the functions
    ''' above still work.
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

    ''' <summary>
    ''' Both are forwarded unchanged; this class performs no encoding or decoding of its own.
    ''' </summary>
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
    ''' SeoGetRealURL takes the same first three arguments as GetRealURL plus ClassSeo, each passed
    ''' in the same position.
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

    ''' <summary>
    ''' GetStr2D takes strGY and intY in addition to the arguments GetStr1D takes, slotted between
    ''' the others in the order shown, and forwards all five as given.
    ''' </summary>
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' GetAuctionRec is the only forwarder that targets ASPX_System_FunctionSystem instead of
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' ReplaceBadChar goes to the admin-check component rather than through the connection chain.
    ''' It therefore depends on ASPX_System_CheckAdmin having been created, which happens second in
    ''' HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Builds the two components in a fixed order: connection first, admin check second, each given
    ''' the host reference before its own initialisation runs.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

        ' Each call creates a new instance in place of whatever the field held before.
        ASPX_System_Conn = New _System_Conn
        ' The host reference is assigned before the component's own init runs, so that init sees
        ' this page rather than Nothing.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object

        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ' The admin-check component is built only after the connection component has finished its
        ' init, and it receives the same host reference.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Tears down in creation order: each component unloads, then its field is cleared. After this
    ''' every forwarding member throws NullReferenceException. A second call throws at its first
    ''' line because ASPX_System_Conn is already Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Runs on the page's Load event. The host must be set before HtmlShop_InitIncludeFiles,
    ''' because that method copies it into each component.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        HtmlShop_Host_Class_Object = Me

        '--------------------------------
        '初始化包含文件
        '--------------------------------
        HtmlShop_InitIncludeFiles()

        ' Rendering runs only after both components exist, since it reads and saves settings
        ' through ASPX_System_Conn.
        HtmlShop_Page_Init()

    End Sub

    ''' <summary>
    ''' The site settings form. Saving writes HtmlShop.config as Install does: one Name=Value line
    ''' a setting (GradeName, PriceName and Magazine with their entries joined by "|"), UTF-8.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' The document head and heading are written before any save, so the saved message and the
        ' form follow them in output order.
        Response.Write("<html><head><meta charset=""utf-8""><title>站点设置</title></head><body><h3>站点设置</h3>")
        ' Request.Form returns Nothing when the field is absent, and VB compares Nothing as an
        ' empty string, so a plain GET skips saving. The hidden Action field in the form below
        ' makes every submission of that form take this branch.
        If Request.Form("Action") = "Save" Then
            ' The whole posted form collection is handed over, and SaveSettings decides which keys
            ' it reads.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SaveSettings(Request.Form)
            ' The constants object is reinitialised right after saving and before SettingsRows
            ' runs. The rows rendered below therefore come from that object's state after
            ' reinitialisation, not from the values held before the save.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HtmlShop_InitIncludeFiles()
            ' Reached only when SaveSettings and the reinitialisation both return. An exception
            ' from either skips this message and the form below.
            Response.Write("<p class=""msg"">站点设置已保存。</p>")
        End If
        ' The form posts back to this same page. The rows from SettingsRows are concatenated into
        ' the output as returned, with no encoding added here.
        Response.Write("<form method=""post"" action=""shop_set.aspx""><input type=""hidden"" name=""Action"" value=""Save""><table>" & ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SettingsRows())
        ' Closes the table, form and document opened earlier in this method.
        Response.Write("</table><p><input type=""submit"" value=""保存""></p></form></body></html>")
    End Sub

End Class
