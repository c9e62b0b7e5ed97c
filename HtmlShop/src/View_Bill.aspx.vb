Imports System.Web.UI
Partial Public Class _System_ViewBill
    Inherits Page
#Region "QShopWebCode"
    ''' <summary>
    ''' Shared, so this can be read without a page instance and before Page_Load. It goes through
    ''' id_Code.Instance rather than the page's helpers, and the value is fetched again on every
    ''' read rather than cached here.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            ' The getter calls getArrayID on the shared id_Code.Instance with a fixed number and
            ' hands back the result unchanged as Object, so its type and content are whatever
            ' getArrayID returns for that number.
            Return id_Code.Instance.getArrayID(1100190)
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as QShopWebCode0 with a different fixed number. Neither property has a setter,
    ''' so callers can read these values through the page but cannot replace them.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return id_Code.Instance.getArrayID(1100364)
        End Get
    End Property
#End Region
#Region "公共的设置和对象"
    ''' <summary>
    ''' The properties below hold no state of their own. Each reads or writes straight through to
    ''' the helper created in HtmlShop_InitIncludeFiles. They are declared without a type, so they
    ''' are Object and late bound, and a wrong value type only shows up at run time.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to each MySqlCommand it builds, so it has to be
            ' the connection OpenConn has opened. The getter only reads the field and does not
            ' open anything itself.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ' Assigning here replaces the helper's conn, so any other code holding the same helper
            ' sees the new connection too.
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr()
        Get
            ' connstr and conn are separate members on the helper. The bill code further down
            ' builds its commands from conn and does not read connstr.
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ' Only the stored connstr text changes here. The setter does not touch the helper's
            ' conn, so an existing connection object is not replaced by this assignment.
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
    ''' rs, rs1 and rs2 live on the connection helper, so every user of that helper shares the same
    ''' three recordsets. Reopening one here changes what any other caller reading it sees.
    ''' </summary>
    Public Property rs()
        Get
            ' Until something assigns it, rs is whatever the helper holds. HtmlShop_Page_Init
            ' replaces it with a DataTable, and from then on late-bound calls such as rs.Rows
            ' resolve against DataTable members.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ' Because the setter writes the helper field directly, the DataTable that
            ' HtmlShop_Page_Init assigns is what any other code reading rs through the same helper
            ' sees afterwards.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            ' In HtmlShop_Page_Init, rs holds the single order row and rs1 holds that order's
            ' goods lines. The two result sets stay in separate slots, so reading one does not
            ' overwrite the other.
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
    ''' sql is also held on the helper, so if something else sets it between building a statement
    ''' and running it, a different statement runs.
    ''' </summary>
    Public Property sql()
        Get
            ' The bill code below passes its SQL text straight to MySqlCommand and does not assign
            ' this property, so this page leaves the shared sql value as it found it.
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
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Settings from here on are reached through two nested objects. ASPX_System_Function and
    ''' ASPX_System_Const must both be set, or the access throws NullReferenceException.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            ' The value comes back as Object. A caller that tests it in an If relies on a
            ' late-bound conversion to Boolean at run time, and that conversion fails only when
            ' the stored value cannot be converted.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ' A write lands on the settings object held by the connection helper, so every later
            ' reader of that object sees it, not only this page.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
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
    ''' <summary>
    ''' The bill writes SP in front of every amount. Since &amp; turns a Nothing operand into an
    ''' empty string, an unset SP leaves the amount bare: Nothing &amp; "37.50" gives "37.50".
    ''' </summary>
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
    ''' Host, cookie and session names come from the cookie helper on the connection object, not
    ''' from the settings object above.
    ''' </summary>
    Public Property MyHost()
        Get
            ' This group reads through ASPX_System_SetCookies, so besides the connection helper
            ' that nested object must also be set, or the access throws NullReferenceException.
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
    ''' OpenConn and CloseConn act on the helper's connection, the same object the conn property
    ''' exposes.
    ''' </summary>
    Sub OpenConn()
        ' HtmlShop_Page_Init calls this once before its two queries. It calls CloseConn once both
        ' result sets are in DataTables, or earlier on the branch where no order is found.
        ASPX_System_Conn.OpenConn()
    End Sub
    Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    Function CheckSytavexHtmlShop()
        ' The result is assigned to the function name, as in all the forwarders below, and each
        ' one returns Object.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' Parameters here and below are ByRef and are passed on ByRef, so if the helper assigns to a
    ''' parameter, the caller's own variable changes too.
    ''' </summary>
    Function Checkfile(ByRef Filepath)
        ' Like every forwarder here, this passes its arguments in the order it received them and
        ' returns the helper's result as Object without checking or converting it.
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    Function opFileExist(ByRef strFilePathName)
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    Function opPathExist(ByRef strFilePath)
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    Function CreateDIR(ByRef LocalPath)
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    Function getHTTPPage(ByRef Path)
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Function GetBody(ByRef url)
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this with a message whose sid part is already HTML-encoded, and it
    ''' does not use the value returned.
    ''' </summary>
    Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' The bill code does not call SafeRequest or FormatSQL. It reads sid with Request directly and
    ''' binds the value as a command parameter instead.
    ''' </summary>
    Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' SafeRequest and the routines down to GetStr2D go through a third nested object,
        ' ASPX_System_FunctionGlobal, which must also be set.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Function GetDateNum(ByRef dDate)
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Function strGetTimeM(ByRef dDate)
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Function strGetYM(ByRef dDate)
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function

    Function CreateSerial()
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Function EnSunCode(ByRef strCryptThis)
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    Function GetAllSortID(ByRef intClassID)
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' GetAuctionRec is the one forwarder routed through ASPX_System_FunctionSystem instead.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    Function ReplaceBadChar(ByRef strChar)
        ' Unlike the other forwarders, this one goes to the admin-check helper, so it needs
        ' ASPX_System_CheckAdmin to be set as well.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' Untyped page fields, each starting as Nothing. They start empty on every request only
    ''' because ASP.NET builds a new page object per request.
    ''' </summary>
    Public dan, YourPrice, sum1, sums1, sump1, PriceScore, DPway, Dnet, PayAll, ProNum, ProSecret, state, message, SumPay
    Public username, kind, ProNeedInfo, ProAddInfo, tempNeed, tempAdd, addbody, addprice, adjust, adminsay, actiondate, ProSendType, ProDrawBack
    Public CardPWD, aCard, bCard, CardStr, OrderLog, ScorePrice, PointPrice
    ''' <summary>
    ''' MainColor(10) declares eleven slots, indexes 0 to 10, because a VB array bound is the upper
    ''' index, not a count.
    ''' </summary>
    Public MainColor(10), i, RealPay
    Public SytavexShopXML
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Both helpers stay Nothing from construction until Page_Load calls HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' On each HtmlShop_InitIncludeFiles call this field gets a new _System_CheckAdmin, the same
    ''' way the connection helper field gets a new object.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Set to the page itself in Page_Load and then handed to each helper. Declared without a type,
    ''' so it is Object.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' The constructor does no setup. The helpers exist only once Page_Load has run, so the
    ''' constructor and field initializers must not touch any forwarding member.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Each call creates new helper objects and replaces the references held before. Each helper
    ''' receives the host object before its own initialization runs, so that initialization can
    ''' already reach the page.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' The field is set before the helper's own init runs on the line after the host
        ' assignment. If that init calls back into the page through the host, the page's
        ' forwarding members already find a helper, even though it is still initializing.
        ASPX_System_Conn = New _System_Conn
        With ASPX_System_Conn
            ' This must come before the helper's HtmlShop_InitIncludeFiles call below, which runs
            ' with whatever host is set at that moment.
            .HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            .HtmlShop_InitIncludeFiles()
        End With
        ' By this point the connection helper has finished initializing. Any call the admin-check
        ' helper's init makes back into the page's connection forwarders therefore reaches a ready
        ' helper.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        With ASPX_System_CheckAdmin
            ' Both helpers receive the same host object. When the call comes from Page_Load, that
            ' object is the page itself.
            .HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            .HtmlShop_InitIncludeFiles()
        End With
    End Sub
    ''' <summary>
    ''' Each helper is unloaded before its reference is cleared, because clearing it first would
    ''' make the With block call through Nothing and throw. After this runs, every forwarding member
    ''' on the page throws until HtmlShop_InitIncludeFiles is called again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' If initialization never ran, ASPX_System_Conn is Nothing here and this call throws
        ' NullReferenceException.
        With ASPX_System_Conn
            .HtmlShop_UnloadIncludeFiles()
        End With
        ' After this line the page holds no reference to the connection helper, so the forwarders
        ' that read through ASPX_System_Conn throw until the next init.
        ASPX_System_Conn = Nothing
        With ASPX_System_CheckAdmin
            ' If the connection helper's unload throws, execution never gets here. The admin-check
            ' helper is then neither unloaded nor cleared.
            .HtmlShop_UnloadIncludeFiles()
        End With
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' This is the only place in the class that sets the host and creates the helpers. It has to
    ''' run before any forwarding property or function is used, since until then both helper fields
    ''' are Nothing.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The host must be assigned first: HtmlShop_InitIncludeFiles copies this field into each
        ' helper, so running it earlier would hand the helpers Nothing.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Runs last, so page initialization can already rely on the connection and admin-check
        ' helpers and on every forwarding member above.
        HtmlShop_Page_Init()
    End Sub
#End Region
    ''' <summary>
    ''' The printable bill of one order (sid): consignee, goods at the member's price and the sums.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' The locals are untyped, so each is Object: o holds the order DataRow, g each goods
        ' DataRow in turn, and cmd each MySqlCommand in turn. Member access and indexing on them
        ' is late bound.
        Dim sid, o, g, cmd
        ' Request("sid") looks through the query string, form, cookies and server variables in
        ' turn. Trim turns a missing value (Nothing) into an empty string, so both queries then
        ' run with sid equal to "".
        sid = Trim(Request("sid"))
        ' Both commands below run on this one connection, so it must be opened before either is
        ' built and executed.
        OpenConn()
        ' The LEFT JOIN keeps an order whose dway matches no HtmlShop_Delivery row. IFNULL turns
        ' the missing name into '', so DeliveryName is an empty string rather than DBNull when it
        ' is encoded and printed at the end.
        cmd = New MySqlConnector.MySqlCommand("SELECT o.*, IFNULL(d.DeliveryName, '') AS DeliveryName FROM HtmlShop_Order o LEFT JOIN HtmlShop_Delivery d ON d.deliveryid=o.dway WHERE o.sid=@sid", conn)
        ' sid goes to the server as the value of @sid and is not spliced into the SQL text, so
        ' quotes or keywords inside it are compared as plain characters.
        cmd.Parameters.AddWithValue("@sid", sid)
        ' A DataTable is disconnected from the reader once filled, so the order row stays readable
        ' after CloseConn further down.
        rs = New System.Data.DataTable()
        ' DataTable.Load copies the reader's rows into the table and names its columns after the
        ' SELECT list. That is why later lookups such as o("Dname") or o("DeliveryName") use those
        ' exact column names.
        rs.Load(cmd.ExecuteReader())
        ' No row means no order with this sid. The connection is closed first, then MessageError
        ' receives the message with sid HTML-encoded, so markup typed into sid appears as text.
        If rs.Rows.Count = 0 Then CloseConn() : MessageError("没有订单 " & Server.HtmlEncode(sid) & "。")
        ' If more than one order row comes back for the sid, the bill uses only the first one.
        o = rs.Rows(0)
        ' ORDER BY id prints the goods lines in the order of their id column. This command reuses
        ' the connection opened above, as the first command did.
        cmd = New MySqlConnector.MySqlCommand("SELECT ProNo, ProName, ProNum, YourPrice, ProDrawBack FROM HtmlShop_OrderGoods WHERE sid=@sid ORDER BY id", conn)
        cmd.Parameters.AddWithValue("@sid", sid)
        rs1 = New System.Data.DataTable()
        ' rs1 is filled the same way as rs, so the goods rows also stay available after the
        ' connection is closed.
        rs1.Load(cmd.ExecuteReader())
        ' Both result sets are now in memory, so the connection can be released here. Everything
        ' from this point reads only the DataTables and writes to the response.
        CloseConn()
        ' The text fields of the order pass through Server.HtmlEncode. Province, city and address
        ' are first joined with single spaces and then encoded as one string: "A", "B" and "C 1"
        ' become "A B C 1".
        Response.Write("<html><head><meta charset=""utf-8""><title>订单 " & Server.HtmlEncode(sid) & "</title></head><body><h3>购物清单</h3>" & _
            "<p>订单号：" & Server.HtmlEncode(sid) & " 下单时间：" & o("AddTime") & " 会员：" & Server.HtmlEncode(o("username")) & "</p>" & _
            "<p>收货人：" & Server.HtmlEncode(o("Dname")) & " 电话：" & Server.HtmlEncode(o("Dtel")) & "<br>地址：" & Server.HtmlEncode(o("Dprovince") & " " & o("Dcity") & " " & o("Daddress")) & " 邮编：" & Server.HtmlEncode(o("Dpostcode")) & "</p>" & _
            "<table border=""1"" cellspacing=""0"" cellpadding=""4""><tr><th>编号</th><th>商品</th><th>单价</th><th>数量</th><th>小计</th></tr>")
        ' When the order has no goods lines, the loop body does not run and the table keeps only
        ' its header row.
        For Each g In rs1.Rows
            ' YourPrice and ProNum are page fields, not locals. Each pass overwrites them, so
            ' after the loop they keep the last line's values, or stay Nothing when there were no
            ' lines.
            YourPrice = g("YourPrice") : ProNum = g("ProNum")
            ' The subtotal is unit price times quantity, formatted to two decimals: YourPrice 12.5
            ' and ProNum 3 print as 12.50, 3 and 37.50. A ProDrawBack of 1 adds the returned-goods
            ' marker after the name. IIf evaluates both branches, which does no harm here because
            ' both are string literals.
            Response.Write("<tr><td>" & Server.HtmlEncode(g("ProNo")) & "</td><td>" & Server.HtmlEncode(g("ProName")) & IIf(g("ProDrawBack") = 1, "（已退货）", "") & "</td><td>" & SP & FormatNumber(YourPrice, 2) & "</td><td>" & ProNum & "</td><td>" & SP & FormatNumber(YourPrice * ProNum, 2) & "</td></tr>")
        Next
        ' Goods amount, delivery fee, adjustment, amount due and amount paid all come straight
        ' from the order row and are not recomputed from the line subtotals above. Each is
        ' formatted to two decimals, so a PayAll of 120 prints as 120.00. The print link calls
        ' window.print in the browser.
        Response.Write("</table><p>商品金额：" & SP & FormatNumber(o("SumPay"), 2) & " 配送（" & Server.HtmlEncode(o("DeliveryName")) & "）：" & SP & FormatNumber(o("dfee"), 2) & " 调整：" & SP & FormatNumber(o("adjust"), 2) & "<br>" & _
            "应付：<b>" & SP & FormatNumber(o("PayAll"), 2) & "</b> 已付：" & SP & FormatNumber(o("RealPay"), 2) & " 付款方式：" & Server.HtmlEncode(o("DPway")) & "</p>" & _
            "<p><a href=""javascript:window.print()"">打印</a></p></body></html>")
    End Sub
End Class
