Partial Public Class _System_FromCard
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Set to this page in Page_Load, then handed to each include object before its own init runs,
    ''' so those objects can reach back to the page through it.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    '-------------------------------------
    Public pid
    Public NeedInfoStr '输出信息
    ''' <summary>
    ''' HtmlShop_Page_Init sets this to the subquery count of the product's HtmlShop_Card rows whose
    ''' state is 0. So it holds a card stock figure, not a quantity picked by a buyer.
    ''' </summary>
    Public StockInt '购买数量
    '-------------------------------------
    Public SytavexShopXML '各模块XML信息
    '-------------------------------------
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    '-------------------------------------
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Both include objects stay Nothing until HtmlShop_InitIncludeFiles runs. Every property and
    ''' helper below goes through one of them, so using any of them earlier throws
    ''' NullReferenceException.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    '-------------------------------------
    Sub HtmlShop_InitIncludeFiles()
        ' Builds a new pair of include objects on every call. A second call replaces the first
        ' pair without calling HtmlShop_UnloadIncludeFiles on it.
        ASPX_System_Conn = New _System_Conn()
        ' The host is assigned before HtmlShop_InitIncludeFiles is called, so the child's init
        ' already sees this page. Swapping the two lines would make it init with whatever the
        ' field held before.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The connection object's init finishes before the admin object is even created. The two
        ' children are set up one after the other, never interleaved.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' Same host-then-init order as the connection object above.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The admin object gets the same page reference as the connection object, so both children
        ' point back to one host.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Only valid after HtmlShop_InitIncludeFiles. If init never ran, both fields are Nothing and
    ''' the first line throws NullReferenceException.
    ''' </summary>
    Sub HtmlShop_UnloadIncludeFiles()
        ' Each child is unloaded before its reference is cleared; once the field is Nothing there
        ' is nothing left to call the unload on.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Once this field is cleared, every delegating property and helper throws
        ' NullReferenceException until HtmlShop_InitIncludeFiles runs again.
        ASPX_System_Conn = Nothing
        ' If the connection object's unload throws, execution never reaches this line, and the
        ' admin object keeps its reference.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Shared and fixed, so it can be read without a page instance and before Page_Load. Assigning
    ''' to the property name returns the same value as Return does.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            QShopWebCode0 = "Css/skins/pic/0.gif"
        End Get
    End Property
    ''' <summary>
    ''' Shared like QShopWebCode0, with no dependency on the include objects.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            Return "css/skins/pic/sq.cab"
        End Get
    End Property

    ''' <summary>
    ''' Order matters. The host must be Me before init copies it into the children. The includes
    ''' must exist before HtmlShop_Page_Init, because any use of the delegating members needs them.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Runs last because the query and output below use conn, OpenConn, CloseConn, MessageError
        ' and HTMLEncode2. All of these depend on the children built on the line before.
        HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' This and the properties below read and write straight through to the connection object.
    ''' Nothing is kept on the page, so a value set here is the one the connection object's own code
    ''' sees, and the reverse.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to the MySqlCommand constructor. After OpenConn
            ' it must therefore be a MySqlConnector connection for the card query to run.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ' The property is declared without As, so it is Object. Any value is accepted here
            ' without conversion and stored as is.
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr()
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db()
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 are the connection object's own slots. Assigning one replaces the record set
    ''' held there for every other user of that object.
    ''' </summary>
    Public Property rs()
        Get
            ' After HtmlShop_Page_Init runs, this returns the DataTable that method loaded,
            ' because it assigns rs through this property.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ' Setting rs leaves rs1 and rs2 as they were; the three slots are separate members of
            ' the connection object.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2()
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    ''' <summary>
    ''' The SQL text is shared the same way. Whatever sets it last before the connection object uses
    ''' it wins.
    ''' </summary>
    Public Property sql()
        Get
            ' HtmlShop_Page_Init builds its command text inline and never assigns sql, so changing
            ' this value has no effect on the card query.
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key()
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice()
        Get
            ' Read fresh from the connection object on every get. Two reads around a write made by
            ' other code can return different values.
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Site, payment, listing and picture settings live in the constant object two levels under the
    ''' connection object. Writes go into that object; this page stores no copy.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            ' If any of the three hops is Nothing (the connection object, its function object, or
            ' its constant object), both get and set throw NullReferenceException.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    ''' <summary>
    ''' Same pass-through as IsSqlDataBase; the get and the set both walk the full chain on every
    ''' access.
    ''' </summary>
    Public Property DEF_FSOname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            ' Changing the server, database, user or password here alters only the stored setting.
            ' This page opens its connection through OpenConn and does not read these values
            ' itself.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            ' A write here changes only the constant object's field. Nothing in this page reopens
            ' or rebuilds conn in response.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl()
        Get
            ' HtmlShop_Page_Init builds its management link as a relative URL and never reads
            ' weburl, so this setting does not affect that link.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property epaymin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    Public Property lookpage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property ClassSeoFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' Cookie, session and host names come from the cookie object under the connection object, not
    ''' from the constant object used above.
    ''' </summary>
    Public Property MyHost()
        Get
            ' Routed through ASPX_System_SetCookies, so the constant object is not involved. This
            ' one throws only if the connection object or its cookie object is Nothing.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName()
        Get
            ' Like MyHost, this is a member of the cookie object. It is separate from weburl and
            ' HomePage in the constant object, so changing one leaves the others unchanged.
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    ''' <summary>
    ''' The admin cookie, session and rank names are read from that same cookie object as the shop
    ''' ones.
    ''' </summary>
    Public Property DEF_AdminCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property

    ''' <summary>
    ''' Opening and closing act on the connection object's conn. The conn property above returns
    ''' that same connection.
    ''' </summary>
    Public Sub OpenConn()
        ' This must run before any command uses conn. HtmlShop_Page_Init calls it just before
        ' building its MySqlCommand.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' The helpers below pass their arguments ByRef straight through. If the callee assigns to a
    ''' parameter, the caller's variable changes too. Passing a literal or an expression gives the
    ''' callee a temporary instead, and any change to it is lost.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        ' Takes no arguments, so nothing in the caller can be changed. The result comes back as
        ' Object, exactly as the function object returns it.
        Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' File, text and HTTP helpers are routed to the function object under the connection object.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        ' The function object decides how a missing or bad path is reported; this page adds no
        ' check of its own.
        Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ' Both parameters are untyped, so swapping Fileurl and Charset at a call site still
        ' compiles. The mistake shows only at run time.
        Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
        Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
        Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar)
        Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile)
        Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        ' The path and the text both go ByRef. The string is not copied for the call, and a write
        ' by the callee to either parameter reaches the caller's variable.
        Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Function opFileExist(ByRef strFilePathName)
        Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath)
        Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName)
        Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath)
        Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path)
        Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url)
        Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body, ByRef Cset)
        Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        ' The source URL comes first and the target file second, the same order the function
        ' object receives them.
        Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    ''' <summary>
    ''' Paging and class-list helpers come from the same function object. The page only forwards the
    ''' arguments in the same order.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' All five values are forwarded in the same positions. Because they are ByRef, passing a
        ' page field such as pid would let the callee rewrite that field.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ' The argument order differs from ShowPageNav: here the total comes first and the current
        ' page third.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' The six arguments are forwarded in one fixed order. Each is untyped, so passing them out
        ' of order compiles and fails, if at all, only at run time.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init calls this when the product query returns no row and ignores its
        ' return value.
        Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here on, helpers go one level deeper, to the global function object under the function
    ''' object.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init does not use this. It reads pid from Request directly and applies its
        ' own IsNumeric and CLng steps instead.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        ' The card query binds @pid as a parameter instead of building SQL text, so its value
        ' never passes through this helper.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString)
        ' HtmlShop_Page_Init encodes NeedInfo with this helper but ProName with Server.HtmlEncode.
        ' The two values can therefore be encoded by different rules.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Function strGetDate(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode are forwarded unchanged. Any key they use lives in the objects
    ''' they run on, not on this page.
    ''' </summary>
    Public Function EnSunCode(ByRef strCryptThis)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    ''' <summary>
    ''' Table name, filter and field name are handed over as given. This page does not check them
    ''' before the call.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        ' Takes the same first three arguments as GetRealURL, in the same order, plus ClassSeo as
        ' a fourth.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        ' GetStr1D takes only strGX, str1D and intX. This one takes both the GX and GY values and
        ' both intX and intY, all forwarded without change.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' The only helper routed to the system function object rather than the global one.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' The only helper routed to the admin check object instead of the connection object. It works
    ''' only after that object's init has run in HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' The card product pid: its stock of unsold cards (StockInt) and the info a buyer must give
    ''' for it (NeedInfoStr).
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Late-bound Object that holds the MySqlCommand built below.
        Dim cmd
        ' The Request indexer searches the query string, form, cookies and server variables, so
        ' pid can come from any of them. A key that is absent gives Nothing.
        pid = Request("pid")
        ' Nothing, an empty string or text such as abc fails IsNumeric and becomes 0. Forms such
        ' as 12, -3 or 1e3 pass through unchanged.
        If Not IsNumeric(pid) Then pid = 0
        ' CLng rounds halves to even: 7.5 gives 8, 6.5 gives 6 and 1e3 gives 1000. A numeric
        ' string beyond the Long range throws OverflowException here.
        pid = CLng(pid)
        ' Opens the connection object's conn, which the command below is built on and which stays
        ' open until CloseConn.
        OpenConn()
        ' Suppose pid is 5. A row comes back only if product 5 has Kind=1. If that product has
        ' five cards and three of them have state 0, StockInt is 3. COUNT always yields a number,
        ' so a product with no cards gives 0, not a missing row.
        cmd = New MySqlConnector.MySqlCommand("SELECT p.ProName, p.NeedInfo, (SELECT COUNT(*) FROM HtmlShop_Card c WHERE c.ProID=p.pro_id AND c.state=0) AS StockInt FROM HtmlShop_Product p WHERE p.pro_id=@pid AND p.Kind=1", conn)
        ' The value bound here is already a Long from the CLng step, so no request text is placed
        ' in the SQL string.
        cmd.Parameters.AddWithValue("@pid", pid)
        ' Assigning through the rs property stores this table in the connection object's rs slot,
        ' replacing whatever was held there.
        rs = New System.Data.DataTable()
        ' Load copies the returned rows into the table, so they stay readable after the connection
        ' is closed.
        rs.Load(cmd.ExecuteReader())
        ' The connection is closed before any row is read. Everything below works from the
        ' in-memory table.
        CloseConn()
        ' Zero rows means no product has this id with Kind=1. That includes the 0 produced by the
        ' non-numeric fallback, unless a product with id 0 exists.
        If rs.Rows.Count = 0 Then MessageError("点卡商品不存在。")
        ' Taken from the StockInt alias in the query, which is the count of state-0 cards, not a
        ' column of HtmlShop_Product.
        StockInt = rs.Rows(0)("StockInt")
        ' Stored raw and encoded only when written out, so the field keeps the text exactly as it
        ' is in the table.
        NeedInfoStr = rs.Rows(0)("NeedInfo")
        ' Writes the whole HTML document. IIf evaluates both branches, so HTMLEncode2 runs even
        ' when NeedInfoStr is empty. The link carries pid after the CLng step, so a request value
        ' of 7.5 shows up as pid=8.
        Response.Write("<html><head><meta charset=""utf-8""><title>点卡库存</title></head><body><h3>点卡库存</h3><p>商品：" & Server.HtmlEncode(rs.Rows(0)("ProName")) & "</p>" & _
            "<p>未售点卡：<b>" & StockInt & "</b> 张</p><p>购买须填信息：" & IIf(NeedInfoStr = "", "无", HTMLEncode2(NeedInfoStr)) & "</p>" & _
            "<p><a href=""_System_CardBat.aspx?pid=" & pid & """>点卡管理</a></p></body></html>")
    End Sub
End Class
