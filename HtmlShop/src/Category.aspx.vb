Imports System.Web.UI

Partial Public Class _System_Category
    Inherits Page
    ''' <summary>
    ''' Shared, so this can be read without a page instance, and it returns the same value on every
    ''' request.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Like the property above, this is Shared and has no As clause, so it is typed Object and can
    ''' be read as _System_Category.ElreLorWebCode1 without a page instance.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' This field is untyped. It holds the page itself once Page_Load has run and is Nothing before
    ''' that. Both helper objects get their own copy of it during HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' The page forwards almost everything to this object: the connection, the recordsets, the sql
    ''' slot, the site settings, the cookie names and most helper routines. The object is created in
    ''' HtmlShop_InitIncludeFiles and is Nothing before that.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Holds the second helper object. HtmlShop_InitIncludeFiles builds it right after
    ''' ASPX_System_Conn, and HtmlShop_UnloadIncludeFiles clears it. Among the forwarders below,
    ''' only ReplaceBadChar goes through it; all the others go through ASPX_System_Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Shadows hides any inherited member of the same name, so code in this class resolves conn to
    ''' this forwarder rather than to anything on Page. The getter returns its value by assigning to
    ''' the property name, and every property below works the same way. This class stores no value
    ''' of its own here, so a write through the setter is seen by every other reader of
    ''' ASPX_System_Conn.
    ''' </summary>
    Public Shadows Property conn
        Get
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ' Because value is untyped, any object can be stored here. HtmlShop_Page_Init later
            ' passes conn to the MySqlCommand constructor through late binding, so at run time
            ' conn must hold a MySqlConnector MySqlConnection or that conversion fails.
            ASPX_System_Conn.conn = value
        End Set
    End Property

    Public Shadows Property connstr
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property

    Public Shadows Property db
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property

    Public Shadows Property rs
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ' HtmlShop_Page_Init writes a new DataTable through this setter. Once it has run, the
            ' category table is what ASPX_System_Conn.rs holds for every other reader of that
            ' object during the request.
            ASPX_System_Conn.rs = value
        End Set
    End Property

    Public Shadows Property rs1
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property

    Public Shadows Property rs2
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property

    Public Shadows Property sql
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property

    ''' <summary>
    ''' g_Key and ProPrice sit directly on ASPX_System_Conn, like the connection, recordset and sql
    ''' slots above. The settings properties after them reach further down instead.
    ''' </summary>
    Public Shadows Property g_Key
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property

    Public Shadows Property ProPrice
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property

    ''' <summary>
    ''' From here on, the settings properties reach two levels down, to ASPX_System_Const under
    ''' ASPX_System_Function. A write replaces the value on that settings object, and every caller
    ''' going through the same ASPX_System_Conn sees the new value for as long as that object lives.
    ''' </summary>
    Public Shadows Property IsSqlDataBase
        Get
            ' Each read walks three references in turn: ASPX_System_Conn, its
            ' ASPX_System_Function, and that object's ASPX_System_Const. A Nothing at any step
            ' throws NullReferenceException, even after the page's own init has run. Every
            ' settings property below shares this chain.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property

    Public Shadows Property DEF_FSOname
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property

    Public Shadows Property DEF_SQLserver
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property

    Public Shadows Property DEF_SQLdatabase
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property

    Public Shadows Property DEF_SQLusername
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property

    Public Shadows Property DEF_SQLpassword
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property

    Public Shadows Property DEF_ShopDatabase
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property

    Public Shadows Property DEF_ElreLorWebKey
        Get
            ' The page-side name and the settings-side name differ here. Reads and writes go to
            ' DEF_QShopWebKey, so searching the settings object for DEF_ElreLorWebKey finds
            ' nothing.
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property

    Public Shadows Property DEF_KeyID
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property

    Public Shadows Property EnableSiteManageCode
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property

    Public Shadows Property SiteManageCode
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property

    Public Shadows Property weburl
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property

    Public Shadows Property HomePage
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property

    Public Shadows Property HTMLname
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property

    Public Shadows Property TemplateON
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property

    Public Shadows Property GradeName
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property

    Public Shadows Property PriceName
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property

    Public Shadows Property Magazine
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property

    Public Shadows Property Discount0
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property

    Public Shadows Property PriceNo0
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property

    Public Shadows Property PriceShow0
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property

    Public Shadows Property SP
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property

    Public Shadows Property epaymin
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property

    Public Shadows Property DepositOutMin
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property

    Public Shadows Property epay_key
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property

    Public Shadows Property epay_v_mid
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property

    Public Shadows Property alipay_key
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property

    Public Shadows Property alipay_email
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property

    Public Shadows Property alipay_yck
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property

    Public Shadows Property alipay_partner
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property

    Public Shadows Property HDFKcity
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property

    Public Shadows Property HDFKcityAll
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property

    Public Shadows Property lookpage
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property

    Public Shadows Property looknewspage
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property

    Public Shadows Property PnoNews
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property

    Public Shadows Property ClassSeoFolder
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property

    Public Shadows Property ProductFolder
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property

    Public Shadows Property NewFolder
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property

    Public Shadows Property OtherHtmlName
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property

    Public Shadows Property NewProHtmlName
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property

    Public Shadows Property ClassSeoISPY
        Get
            ' HtmlShop_Page_Init compares this with the string "1" through late binding, since the
            ' property is Object. Only when they compare equal does the add form print the extra
            ' hint beside the SEO directory field.
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property

    Public Shadows Property ClassSeoOK
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property

    Public Shadows Property LookPic
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property

    Public Shadows Property LookPicture
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property

    Public Shadows Property OtherPicw
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property

    Public Shadows Property OtherPich
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property

    ''' <summary>
    ''' The host and cookie-name properties from here on go through ASPX_System_SetCookies on the
    ''' connection object, not through the settings object.
    ''' </summary>
    Public Shadows Property MyHost
        Get
            ' This path needs ASPX_System_Conn and its ASPX_System_SetCookies to be set.
            ' ASPX_System_Function is not involved, so a missing settings object does not affect
            ' the host and cookie-name properties.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property

    Public Shadows Property DEF_shopCookies
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property

    Public Shadows Property DEF_CartCookies
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property

    Public Shadows Property DEF_shopsession
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property

    Public Shadows Property DEF_CommendCookies
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property

    Public Shadows Property DEF_HitCookies
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property

    Public Shadows Property DEF_POPerCookies
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property

    Public Shadows Property DEF_BrowseCookies
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property

    Public Shadows Property servName
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property

    Public Shadows Property Csbefore
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property

    Public Shadows Property DEF_AdminCookies
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property

    Public Shadows Property DEF_Adminsession
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property

    Public Shadows Property DEF_Adminrank
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property

    Public Shadows Property DEF_tempCookies
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property

    Public Shadows Sub OpenConn()
        ' HtmlShop_Page_Init calls this before it builds its query on conn, and pairs it with
        ' CloseConn at its end. All of its work in between, including the SelectProClass calls,
        ' happens between the two calls.
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Shadows Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' Functions here are declared without As, so they return Object. The result is whatever the
    ''' helper returned, handed back as-is by assigning to the function name.
    ''' </summary>
    Public Shadows Function CheckSytavexHtmlShop()
        ' The function takes no arguments, so unlike the forwarders after it, nothing passes ByRef
        ' here. Its result is whatever the helper's function of the same name returns.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''' <summary>
    ''' Every forwarder passes its parameters ByRef. If the helper reassigns a parameter, the
    ''' caller's variable changes too. Passing a literal or an expression is still allowed; VB then
    ''' passes a temporary, and any change the helper makes is dropped.
    ''' </summary>
    Public Shadows Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    Public Shadows Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    Public Shadows Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    Public Shadows Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    Public Shadows Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Public Shadows Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    Public Shadows Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    Public Shadows Function opFileExist(ByRef strFilePathName)
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    Public Shadows Function opPathExist(ByRef strFilePath)
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    Public Shadows Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    Public Shadows Function CreateDIR(ByRef LocalPath)
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    Public Shadows Function getHTTPPage(ByRef Path)
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Public Shadows Function GetBody(ByRef url)
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Public Shadows Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    Public Shadows Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    Public Shadows Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    Public Shadows Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init concatenates this result straight into its form HTML, so whatever it
    ''' returns ends up in the page as-is. The edit form passes the row's ParentID as the selected
    ''' ID, and the add form passes 0.
    ''' </summary>
    Public Shadows Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    Public Shadows Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    Public Shadows Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Public Shadows Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    Public Shadows Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    Public Shadows Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Shadows Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Public Shadows Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    Public Shadows Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' These forwarders reach ASPX_System_FunctionGlobal, one level below ASPX_System_Function.
    ''' They therefore need both ASPX_System_Conn and its ASPX_System_Function to be set.
    ''' </summary>
    Public Shadows Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    Public Shadows Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Public Shadows Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Public Shadows Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Public Shadows Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    Public Shadows Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Public Shadows Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Public Shadows Function GetDateNum(ByRef dDate)
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Public Shadows Function strGetTimeM(ByRef dDate)
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Public Shadows Function strGetYM(ByRef dDate)
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Public Shadows Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    Public Shadows Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Public Shadows Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    Public Shadows Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function

    Public Shadows Function CreateSerial()
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Public Shadows Function EnSunCode(ByRef strCryptThis)
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    Public Shadows Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Public Shadows Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    Public Shadows Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    Public Shadows Function GetAllSortID(ByRef intClassID)
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Public Shadows Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    Public Shadows Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    Public Shadows Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    Public Shadows Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Public Shadows Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Public Shadows Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Public Shadows Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' This is the only forwarder that reaches ASPX_System_FunctionSystem, so it depends on that
    ''' helper being present on ASPX_System_Function.
    ''' </summary>
    Public Shadows Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    Public Shadows Function ReplaceBadChar(ByRef strChar)
        ' Unlike the other forwarders, this one goes through ASPX_System_CheckAdmin. It therefore
        ' depends on that object having been initialised, not on the connection object.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' Page_Load runs on every request, including postbacks, so each request gets new _System_Conn
    ''' and _System_CheckAdmin instances. Nothing in these two fields survives from an earlier
    ''' request.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' Each call builds both helpers anew. HtmlShop_UnloadIncludeFiles is the only place in
        ' this class that calls their unload routines.
        ASPX_System_Conn = New _System_Conn
        ' The host reference is set before the object's own init call, so it is already in place
        ' when that call runs.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' This object is created only after the connection object has finished its own init, so
        ' the two are always set up one after the other in this order.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' This can only be called after HtmlShop_InitIncludeFiles has run, and only once per init.
    ''' Called before init or called a second time, it dereferences Nothing and throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Each helper's own unload runs while the field still points at it. Clearing the field
        ' first would leave nothing to call the unload on.
        Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing this field leaves ASPX_System_CheckAdmin untouched, because it is a separate
        ' field. If the first unload throws, neither field is cleared and the second helper's
        ' unload never runs.
        ASPX_System_Conn = Nothing
        Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Handles Me.Load ties this to the page's Load event, which ASP.NET raises after Init. The
    ''' helper objects do not exist during earlier page events such as PreInit or Init, so no
    ''' forwarding member of this class can be used from handlers for those events.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' This must come before the init call. HtmlShop_InitIncludeFiles copies this field into
        ' both helper objects, and an untyped field that was never assigned is Nothing. If these
        ' two lines were swapped, both helpers would be handed Nothing instead of the page.
        HtmlShop_Host_Class_Object = Me
        ' Until this runs, ASPX_System_Conn and ASPX_System_CheckAdmin are Nothing. Every
        ' forwarding property and function in this class would throw NullReferenceException if it
        ' were used before this point.
        Call HtmlShop_InitIncludeFiles()
        ' This is called last, so it and anything it calls find both helper objects already built
        ' and initialised.
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' tempdim(10) declares 11 slots, indexes 0 through 10, and each starts as Nothing. Index 10 is
    ''' valid here, and index 11 throws IndexOutOfRangeException.
    ''' </summary>
    Public tempdim(10)
    ''' <summary>
    ''' These fields are declared without a type, so they are Object and start as Nothing. Code that
    ''' reads them before assigning must allow for Nothing. Unlike the forwarding properties, they
    ''' live on the page itself, not on the shared connection object.
    ''' </summary>
    Public temp
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' The product category tree, and the form to add a category or, with categoryid, to rename
    ''' or move that one; the forms post to System.SaveCategory.aspx.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both locals are untyped Objects. id starts as whatever Request returns and may be
        ' replaced by the Integer 0; row later holds one matched DataRow.
        Dim id, row
        ' The HttpRequest indexer searches the query string, form, cookies and server variables in
        ' turn. A posted field named categoryid is therefore picked up as well as ?categoryid= in
        ' the URL. A missing key gives Nothing.
        id = Request("categoryid")
        ' IsNumeric(Nothing) is False, so an absent value, or a non-numeric one such as "abc",
        ' falls back to 0. A value like "12" passes and stays a string until CLng converts it
        ' further down.
        If Not IsNumeric(id) Then id = 0
        ' This must run before the next two lines, because the MySqlCommand is built on conn. It
        ' goes through the forwarder, so it relies on the helpers that Page_Load created just
        ' before calling this method.
        OpenConn()
        ' The DataTable is stored through the rs setter, so it lives on ASPX_System_Conn. The tree
        ' and the single-row lookup below both read this one in-memory copy rather than querying
        ' again.
        rs = New System.Data.DataTable()
        ' Every category row is loaded in one query with no WHERE clause. Later filtering, sorting
        ' and tree building are all done with DataTable.Select on the loaded rows.
        rs.Load(New MySqlConnector.MySqlCommand("SELECT classid, ClassName, ParentID, Depth, SortID, ClassSeo, ProNum FROM HtmlShop_Class", conn).ExecuteReader())
        ' The six header cells match the six cells ClassRows writes for each row. Passing 0 starts
        ' the walk at the categories whose ParentID is 0. The whole tree string is built before
        ' this single write sends it.
        Response.Write("<html><head><meta charset=""utf-8""><title>商品分类</title></head><body><h3>商品分类</h3><table border=""1"">" & _
            "<tr><th>分类名称</th><th>ID</th><th>排序</th><th>SEO目录</th><th>商品数</th><th>操作</th></tr>" & ClassRows(rs, 0) & "</table>")
        ' CLng turns the checked id into a plain number inside the filter, so "12" gives
        ' "classid=12". A value such as "1.5" passes IsNumeric, and CLng rounds it to 2. A string
        ' too large for a Long, such as "99999999999999999999", also passes IsNumeric but throws
        ' OverflowException here.
        temp = rs.Select("classid=" & CLng(id))
        ' DataTable.Select returns an empty array when nothing matches, and UBound of an empty
        ' array is -1. An id with no matching classid therefore takes the add branch. When rows
        ' match, only the first one is used.
        If UBound(temp) >= 0 Then
            ' temp is a page field rather than a local, so the matched row array stays reachable
            ' through the page after this method returns.
            row = temp(0)
            ' The hidden categoryid comes from the matched row, not from the request, so the
            ' posted value is the table's own classid. Server.HtmlEncode escapes quotes, so a name
            ' containing one stays inside its value attribute. The plain Category.aspx link drops
            ' categoryid, so the next load falls back to 0 and shows the add form.
            Response.Write("<h4>修改分类</h4><form method=""post"" action=""System.SaveCategory.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Modify""><input type=""hidden"" name=""categoryid"" value=""" & row("classid") & """>" & _
                "<p>分类名称：<input name=""ClassName"" value=""" & Server.HtmlEncode(row("ClassName")) & """></p><p>SEO目录：<input name=""ClassSeo"" value=""" & Server.HtmlEncode(row("ClassSeo")) & """></p>" & _
                "<p>上级分类：" & SelectProClass("ParentID", row("ParentID"), "一级分类") & "</p><p><input type=""submit"" value=""保存""> <a href=""Category.aspx"">添加分类</a></p></form>")
        Else
            ' IIf evaluates both branches before choosing one, which does no harm here because
            ' both are literals. The add form passes 0 as the selected parent ID, the same value
            ' that roots the tree above.
            Response.Write("<h4>添加分类</h4><form method=""post"" action=""System.SaveCategory.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Add"">" & _
                "<p>分类名称：<input name=""ClassName""></p><p>SEO目录：<input name=""ClassSeo""> " & IIf(ClassSeoISPY = "1", "(留空取分类名称的拼音首字母)", "") & "</p>" & _
                "<p>上级分类：" & SelectProClass("ParentID", 0, "一级分类") & "</p><p><input type=""submit"" value=""添加""></p></form>")
        End If
        ' This runs after the last SelectProClass call, so both forms are fully built before the
        ' connection is closed. An exception anywhere above leaves this call unreached, since this
        ' method has no Try or Finally.
        CloseConn()
        ' Closes the document opened by the first write. It comes after CloseConn because it needs
        ' no data.
        Response.Write("</body></html>")
    End Sub

    ' The rows of the categories under intParentID, each followed by its own subcategories.
    Function ClassRows(rsClass, intParentID)
        ' row is untyped, so row("Depth"), row("classid") and the other column reads are
        ' late-bound DataRow lookups. Their results are Objects that are concatenated or compared
        ' as they come.
        Dim row
        ' When a category has no children, the loop body never runs and the function returns this
        ' initial value. That is what ends the recursion at the leaves.
        ClassRows = ""
        ' The filter picks the direct children of intParentID, and the sort string orders them by
        ' SortID and then classid, both ascending. For example, children (classid 9, SortID 2) and
        ' (classid 12, SortID 1) come out as 12, then 9. Rows whose ParentID chain never reaches 0
        ' are never selected, so they are never listed.
        For Each row In rsClass.Select("ParentID=" & intParentID, "SortID, classid")
            ' The indent comes from the stored Depth, not from the recursion level. Depth 2 gives
            ' Space(4), turned into four &nbsp;, plus the "├ " marker; Depth 0 gives neither. Each
            ' row's subtree is appended right after it, so the listing is depth-first. A row with
            ' classid 0 and ParentID 0 would make this call repeat itself without end. The edit
            ' link reloads this page with categoryid, and the inline form posts Del for that row.
            ClassRows = ClassRows & "<tr><td>" & Replace(Space(row("Depth") * 2), " ", "&nbsp;") & IIf(row("Depth") > 0, "├ ", "") & Server.HtmlEncode(row("ClassName")) & "</td><td>" & row("classid") & "</td><td>" & row("SortID") & "</td><td>" & Server.HtmlEncode(row("ClassSeo")) & "</td><td>" & row("ProNum") & "</td>" & _
                "<td><a href=""Category.aspx?categoryid=" & row("classid") & """>修改</a> <form method=""post"" action=""System.SaveCategory.aspx"" style=""display:inline""><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><input type=""hidden"" name=""categoryid"" value=""" & row("classid") & """><input type=""submit"" value=""删除""></form></td></tr>" & ClassRows(rsClass, row("classid"))
        Next
    End Function
End Class
