' Builds a sitemap on request. When the page is posted with Action=Make, it reads category,
' visible-product and news ids from MySQL, turns each into an absolute static-page URL, and saves
' them as a sitemaps.org urlset file. Most of the class is a facade: its properties and methods
' forward to a _System_Conn instance (and to the constant, cookie and function objects reached
' through it) and to a _System_CheckAdmin. Page_Load first stores the page in
' HtmlShop_Host_Class_Object, then builds both helpers with it, then renders. Every forwarding
' member depends on that setup having run. The state lives in the helpers, so setting a property
' here changes what helper code reads.
Partial Public Class _System_GoogleSiteMap
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the page instance once Page_Load runs. HtmlShop_InitIncludeFiles copies it into each
    ''' helper, so it must be assigned before that call.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Shared and not routed through ASPX_System_Conn, so unlike the forwarding members below it
    ''' can be read without a page instance and before HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            QShopWebCode0 = ""
        End Get
    End Property
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            QShopWebCode1 = ""
        End Get
    End Property
    ''' <summary>
    ''' Each forwarding property reads and writes the same-named member of ASPX_System_Conn, so the
    ''' page and helper code share one value. Any use before HtmlShop_InitIncludeFiles, or after
    ''' HtmlShop_UnloadIncludeFiles, dereferences Nothing and throws NullReferenceException.
    ''' HtmlShop_Page_Init passes this object to its MySqlCommand, so it must be the connection
    ''' opened by OpenConn.
    ''' </summary>
    Public Overloads Property conn() As Object
        Get
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.conn = Value
        End Set
    End Property
    Public Overloads Property connstr() As Object
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
    Public Overloads Property db() As Object
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.db = Value
        End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 are slots on the shared connection object. The sitemap code never touches
    ''' them and buffers its rows in foolcat instead, so a recordset another caller left here is not
    ''' disturbed.
    ''' </summary>
    Public Overloads Property rs() As Object
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    Public Overloads Property rs1() As Object
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    Public Overloads Property rs2() As Object
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared SQL text slot. The sitemap query lives in its own MySqlCommand and does not overwrite
    ''' it.
    ''' </summary>
    Public Overloads Property sql() As Object
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    Public Overloads Property g_Key() As Object
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    Public Overloads Property ProPrice() As Object
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
    ''' <summary>
    ''' From here the forwarding goes two levels deeper, to
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. It therefore also requires that the
    ''' connection helper's own initialization created those inner objects.
    ''' </summary>
    Public Overloads Property IsSqlDataBase() As Object
        Get
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    Public Overloads Property DEF_FSOname() As Object
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLserver() As Object
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLdatabase() As Object
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLusername() As Object
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLpassword() As Object
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    Public Overloads Property DEF_ShopDatabase() As Object
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    Public Overloads Property DEF_QShopWebKey() As Object
        Get
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    Public Overloads Property DEF_KeyID() As Object
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    Public Overloads Property EnableSiteManageCode() As Object
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    Public Overloads Property SiteManageCode() As Object
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Root of every sitemap URL. HtmlShop_Page_Init appends "/" itself, so a value such as "W"
    ''' yields "W/" for strURL.
    ''' </summary>
    Public Overloads Property weburl() As Object
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
    ''' <summary>
    ''' Appended directly after strURL to form the first sitemap entry. For example, HomePage
    ''' "h.htm" gives "W/h.htm".
    ''' </summary>
    Public Overloads Property HomePage() As Object
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    ''' <summary>
    ''' Appended after every id in the query. For example, ".html" turns category 7 into "…/7.html".
    ''' </summary>
    Public Overloads Property HTMLname() As Object
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
    Public Overloads Property TemplateON() As Object
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
    Public Overloads Property GradeName() As Object
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
    Public Overloads Property PriceName() As Object
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Overloads Property Magazine() As Object
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    Public Overloads Property Discount0() As Object
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    Public Overloads Property PriceNo0() As Object
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    Public Overloads Property PriceShow0() As Object
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    Public Overloads Property SP() As Object
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
    Public Overloads Property epaymin() As Object
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    Public Overloads Property DepositOutMin() As Object
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    Public Overloads Property epay_key() As Object
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    Public Overloads Property epay_v_mid() As Object
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    Public Overloads Property alipay_key() As Object
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    Public Overloads Property alipay_email() As Object
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    Public Overloads Property alipay_yck() As Object
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    Public Overloads Property alipay_partner() As Object
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
    Public Overloads Property HDFKcity() As Object
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    Public Overloads Property HDFKcityAll() As Object
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
    Public Overloads Property lookpage() As Object
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    Public Overloads Property looknewspage() As Object
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    Public Overloads Property PnoNews() As Object
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
    ''' <summary>
    ''' Folder segment for category URLs. With "c", category 7 and extension ".html" the entry
    ''' becomes "W/c/7.html".
    ''' </summary>
    Public Overloads Property ClassSeoFolder() As Object
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    ''' <summary>
    ''' Folder segment for product URLs. Only products with Hide=0 get an entry.
    ''' </summary>
    Public Overloads Property ProductFolder() As Object
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    ''' <summary>
    ''' Folder segment for news URLs. It is followed by "/" and NewProHtmlName before the news id.
    ''' </summary>
    Public Overloads Property NewFolder() As Object
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    Public Overloads Property OtherHtmlName() As Object
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    ''' <summary>
    ''' Prefix placed in front of each news id. With NewFolder "news", this value "n", id 12 and
    ''' extension ".htm" the entry is "W/news/n12.htm".
    ''' </summary>
    Public Overloads Property NewProHtmlName() As Object
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
    Public Overloads Property ClassSeoISPY() As Object
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    Public Overloads Property ClassSeoOK() As Object
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
    Public Overloads Property LookPic() As Object
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    Public Overloads Property LookPicture() As Object
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    Public Overloads Property OtherPicw() As Object
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    Public Overloads Property OtherPich() As Object
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
    ''' <summary>
    ''' From here the forwarding goes to ASPX_System_Conn.ASPX_System_SetCookies rather than the
    ''' constants object.
    ''' </summary>
    Public Overloads Property MyHost() As Object
        Get
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    Public Overloads Property DEF_shopCookies() As Object
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_CartCookies() As Object
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_shopsession() As Object
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
    Public Overloads Property DEF_CommendCookies() As Object
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_HitCookies() As Object
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_POPerCookies() As Object
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_BrowseCookies() As Object
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    Public Overloads Property servName() As Object
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    Public Overloads Property Csbefore() As Object
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
    Public Overloads Property DEF_AdminCookies() As Object
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_Adminsession() As Object
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    Public Overloads Property DEF_Adminrank() As Object
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    Public Overloads Property DEF_tempCookies() As Object
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property
    ''' <summary>
    ''' Delegates to the shared connection helper. HtmlShop_Page_Init calls this before building its
    ''' MySqlCommand on conn.
    ''' </summary>
    Public Overloads Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' Called right after the rows are buffered into foolcat, so the connection is not held while
    ''' the XML is built and written.
    ''' </summary>
    Public Overloads Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    Public Overloads Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' The forwarding methods pass every argument ByRef to a helper that also takes it ByRef. Any
    ''' change the helper makes to a parameter therefore reaches the caller's variable through this
    ''' wrapper.
    ''' </summary>
    Public Overloads Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Overloads Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Overloads Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Overloads Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Overloads Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Overloads Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Overloads Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Overloads Function opFileExist(ByRef strFilePathName)
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Overloads Function opPathExist(ByRef strFilePath)
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Overloads Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Overloads Function CreateDIR(ByRef LocalPath)
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Overloads Function getHTTPPage(ByRef Path)
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Overloads Function GetBody(ByRef url)
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Overloads Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Overloads Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Overloads Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Overloads Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Overloads Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Overloads Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Overloads Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Overloads Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Overloads Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Overloads Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Overloads Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init passes the finished XML text, an app-relative path and the charset name,
    ''' in that order.
    ''' </summary>
    Public Overloads Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Overloads Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here the forwarding goes to
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Overloads Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Overloads Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Overloads Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Overloads Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Overloads Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Overloads Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Overloads Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Overloads Function GetDateNum(ByRef dDate)
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Overloads Function strGetTimeM(ByRef dDate)
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Overloads Function strGetYM(ByRef dDate)
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Overloads Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Overloads Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Overloads Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Overloads Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Overloads Function CreateSerial()
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Overloads Function EnSunCode(ByRef strCryptThis)
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Overloads Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Overloads Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Overloads Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Overloads Function GetAllSortID(ByRef intClassID)
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Overloads Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Overloads Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Overloads Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Overloads Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Overloads Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Overloads Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Overloads Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' This one forwards to ASPX_System_FunctionSystem under the function object.
    ''' </summary>
    Public Overloads Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' The only forwarding member that goes through ASPX_System_CheckAdmin rather than
    ''' ASPX_System_Conn. It needs the second helper created in HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Overloads Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Root of nearly every forwarding member above. It is Nothing until HtmlShop_InitIncludeFiles
    ''' and is set back to Nothing by HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Buffered result of the sitemap query: one string column, one row per URL. Its row count plus
    ''' the home page gives the total shown to the user.
    ''' </summary>
    Public foolcat
    ''' <summary>
    ''' Site root with a trailing slash. It is the prefix for the home page and is folded into the
    ''' category, product and news parameters.
    ''' </summary>
    Public strURL
    ''' <summary>
    ''' App-relative target handed to Savefile.
    ''' </summary>
    Public FolderPath
    Public fso
    ''' <summary>
    ''' Accumulates the whole XML document as one string before it is saved.
    ''' </summary>
    Public fout
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Creates the two helpers in a fixed order. For each one, the page reference is copied in
    ''' before the helper's own init runs, so that init can already reach the page.
    ''' </summary>
    Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ' Must precede the helper's HtmlShop_InitIncludeFiles call; swapping the two lines would
        ' run the helper's setup without a host object.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Lets each helper run its own unload, then drops the reference. After this, every forwarding
    ''' member on the page throws NullReferenceException until init runs again.
    ''' </summary>
    Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' Runs the whole page in three ordered steps. Skipping or reordering them leaves the
    ''' forwarding members without their helpers.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set first because HtmlShop_InitIncludeFiles hands this value to both helpers.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Only after both helpers exist can the settings properties and OpenConn/CloseConn used
        ' for rendering be reached.
        HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' Writes sitemap.xml into the web root: the home page and the static pages of the product
    ''' categories, the shown products and the news, under the site URL, named as _System_Html
    ''' writes them.
    ''' </summary>
    Sub HtmlShop_Page_Init()
        ' Both are untyped and late-bound. cmd receives a MySqlCommand, and k takes each DataRow
        ' of foolcat in the loop.
        Dim k, cmd
        ' The page shell is written on every request, before any generation. The result message
        ' therefore appears between the heading and the form.
        Response.Write("<html><head><meta charset=""utf-8""><title>网站地图</title></head><body><h3>网站地图</h3>")
        ' Only a POST carrying the hidden field from the form below triggers generation. A plain
        ' GET just shows the page and the button.
        If Request.Form("Action") = "Make" Then
            ' Every URL in the file starts from this value.
            strURL = weburl & "/"
            ' Must run before the command is created, since the command is bound to conn.
            OpenConn()
            ' One round trip yields every non-home URL: three SELECTs joined by UNION ALL, each
            ' returning a single string column. UNION ALL keeps duplicates and skips sorting, and
            ' with no ORDER BY the row order is whatever MySQL returns. The Hide=0 filter limits
            ' the product part to visible products.
            cmd = New MySqlConnector.MySqlCommand("SELECT CONCAT(@class, classid, @ext) FROM HtmlShop_Class UNION ALL SELECT CONCAT(@product, pro_id, @ext) FROM HtmlShop_Product WHERE Hide=0 UNION ALL SELECT CONCAT(@news, newsid, @ext) FROM HtmlShop_News", conn)
            ' The folder and extension strings are bound as parameters rather than spliced into
            ' the SQL text. A quote in a configured name therefore cannot change the statement.
            ' CONCAT joins them with the numeric id on the server.
            cmd.Parameters.AddWithValue("@class", strURL & ClassSeoFolder & "/")
            cmd.Parameters.AddWithValue("@product", strURL & ProductFolder & "/")
            ' The news prefix includes NewProHtmlName directly before the id. News URLs thus read
            ' folder/prefix+id+ext, while categories and products read folder/id+ext.
            cmd.Parameters.AddWithValue("@news", strURL & NewFolder & "/" & NewProHtmlName)
            ' The same extension parameter is reused in all three SELECTs.
            cmd.Parameters.AddWithValue("@ext", HTMLname)
            foolcat = New System.Data.DataTable()
            ' All rows are read into memory here, which lets the connection close on the next line
            ' before any XML is built.
            foolcat.Load(cmd.ExecuteReader())
            CloseConn()
            ' Starts the document with the sitemaps.org 0.9 namespace and the home page as the
            ' first url entry. Server.HtmlEncode escapes characters such as &, < and >, which XML
            ' text requires inside loc.
            fout = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">" & vbLf & "<url><loc>" & Server.HtmlEncode(strURL & HomePage) & "</loc></url>" & vbLf
            ' Emits one url element per query row, in the order the rows came back.
            For Each k In foolcat.Rows
                ' Column 0 is the only column the query returns. It is encoded the same way as the
                ' home page URL.
                fout = fout & "<url><loc>" & Server.HtmlEncode(k(0)) & "</loc></url>" & vbLf
            Next
            ' Closes the urlset. The document uses vbLf line endings throughout.
            fout = fout & "</urlset>" & vbLf
            FolderPath = "~/sitemap.xml"
            ' The "utf-8" charset matches the encoding declared in the XML prolog. Saving in
            ' another charset would make the declaration wrong for non-ASCII URLs.
            Savefile(fout, FolderPath, "utf-8")
            ' The + binds tighter than &, so the count is computed before concatenation. For
            ' example, 3 categories, 10 visible products and 2 news items give 15 rows, and the
            ' message shows 16 with the home page included.
            Response.Write("<p class=""msg"">已写入 <a href=""sitemap.xml"">sitemap.xml</a>，共 " & foolcat.Rows.Count + 1 & " 个网址。</p>")
        End If
        ' Rendered on every request. It posts back to this same page with Action=Make, which is
        ' the value the check above looks for.
        Response.Write("<form method=""post"" action=""System_GoogleSiteMap.aspx""><input type=""hidden"" name=""Action"" value=""Make""><input type=""submit"" value=""生成网站地图""></form></body></html>")
    End Sub
End Class
