' Validates and saves one product posted from the admin product form, writing it to a MySQL
' product table with parameterised commands, then shows a result message. Page_Load makes the page
' its own host object, builds the connection, admin-check and HTML-config helpers, and then runs
' HtmlShop_Page_Init. Nearly every other property and function here just forwards to one of those
' helpers, so none of them works until HtmlShop_InitIncludeFiles has run. The connection behind
' conn is shared state: OpenConn has to come before the GetTabField lookups and the command, and
' CloseConn comes after UpdateClassProNum.
Imports System.IO
Partial Public Class _System_SaveProduct
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Separate price fields; HtmlShop_Page_Init keeps its prices in a local four-slot array
    ''' instead and binds that array to the Price0 to Price3 columns.
    ''' </summary>
    Public Price0, Price1, Price2, Price3 '独立价格
    Public ProNo '产品编号
    ''' <summary>
    ''' Set to the name of another product that already uses the posted product number, or to an
    ''' empty string when none does.
    ''' </summary>
    Public reProNo
    Public remark, remarkOld, remarkNew '备注
    Public HtmlShop_Action
    ''' <summary>
    ''' id starts as the posted product id (0 when not numeric) and becomes the new row's id after
    ''' an insert; PriceShow holds the price slot of the grade being handled in the discount loop.
    ''' </summary>
    Public id, strContent, PriceShow
    ''' <summary>
    ''' cid is the posted category id, kept as the raw form value and converted with CLng where it
    ''' is used; i is the loop counter for the price slots and is shared by both price loops.
    ''' </summary>
    Public cid, i
    ''' <summary>
    ''' Filled with the DataTable of member grades only when PriceShow0 is "1".
    ''' </summary>
    Public ProGrade
    Public Num_1
    Public OtherPicValue
    Public ClassSeo '分类Seo.xml
    Public SytavexShopXML '授权版
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    Public fso
    Public SeoClassFolder
#Region "引入类"
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public ASPX_System_HtmlConfig As _System_HtmlConfig
#End Region

    ''' <summary>
    ''' Each helper is given the host object before its own init runs, so it sees whatever
    ''' HtmlShop_Host_Class_Object holds at that moment; Page_Load sets it to this page first. The
    ''' connection helper is built first, and the forwarding members reach the constants, cookie
    ''' settings and shared functions through it.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

        ASPX_System_HtmlConfig = New _System_HtmlConfig
        ASPX_System_HtmlConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_HtmlConfig.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Releases each helper and clears the field. After this, any forwarding property or function
    ''' would hit a Nothing reference and throw NullReferenceException.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_HtmlConfig.HtmlShop_UnloadIncludeFiles()
        ASPX_System_HtmlConfig = Nothing
    End Sub

    ''' <summary>
    ''' The order matters: the host reference has to be set before the helpers are built, and the
    ''' helpers have to exist before HtmlShop_Page_Init opens the connection and runs queries.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me

        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub

#Region "跟踪功能及编译时支持"
    ' 父主机中组件及页面切换时所用的变量
    Public HtmlShop_Host_Class_Object As Object

#End Region

#Region "主业务逻辑"


    '   || 消息返回值QShopWebCode0                                                     ||
    '   || ElreLorWebCode0:请进入后台-更新缓存-更新栏目页面                              ||

    Public Shared ReadOnly Property ElreLorWebCode0()
        Get
            ' Fixed message text telling the administrator to go into the back end, update the
            ' cache and then update the category pages.
            ElreLorWebCode0 = "请进入后台-更新缓存-更新栏目页面"
        End Get
    End Property

    Public Overloads Shared ReadOnly Property ElreLorWebCode1()
        Get
            ' Fixed message text saying that cached output is not enabled, so category pages
            ' should not be rebuilt when products are updated, to avoid wasting system resources.
            ElreLorWebCode1 = "未启动缓存输出,更新商品时请勿更新栏目页面,以免浪费系统资源."
        End Get
    End Property


    '   || 消息返回值QShopWebCode1                                                     ||
    '   || ElreLorWebCode1:未启动缓存输出,更新商品时请勿更新栏目页面,以免浪费系统资源.  ||


#Region "转移到 include/System_Conn.aspx.vb到System_Conn 类"

    '   || 数据库连接属性代码,主页面中的属性引用组件内属性            ||
    '   || 数据库连接定义值,方址主页面与页面元素的点映射关系          ||


    Public Overloads Property conn()
        Get
            ' HtmlShop_Page_Init passes this value as the connection for its MySqlCommand objects,
            ' so it must hold the connection that OpenConn opened.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = value
        End Set
    End Property

    Public Overloads Property connstr()
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property

    Public Overloads Property db()
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property

    Public Overloads Property rs()
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = value
        End Set
    End Property

    Public Overloads Property rs1()
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property

    Public Overloads Property rs2()
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property

    Public Overloads Property sql()
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property

    Public Overloads Property g_Key()
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property

    Public Overloads Property ProPrice()
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property

    Public Overloads Property IsSqlDataBase()
        Get
            ' From here on, settings are read from and written to the constants object two levels
            ' inside the connection helper. A write through this page changes the same object the
            ' helper reads.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property

    Public Overloads Property DEF_FSOname()
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property

    Public Overloads Property DEF_SQLserver()
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property

    Public Overloads Property DEF_SQLdatabase()
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property

    Public Overloads Property DEF_SQLusername()
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property

    Public Overloads Property DEF_SQLpassword()
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property

    Public Overloads Property DEF_ShopDatabase()
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property

    Public Overloads Property DEF_ElreLorWebKey()
        Get
            ' The page-side name differs from the constant it maps to, DEF_QShopWebKey; reads and
            ' writes both go to that constant.
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property

    Public Overloads Property DEF_KeyID()
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property

    Public Overloads Property EnableSiteManageCode()
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property

    Public Overloads Property SiteManageCode()
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property

    Public Overloads Property weburl()
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property

    Public Overloads Property HomePage()
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property

    Public Overloads Property HTMLname()
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property

    Public Overloads Property TemplateON()
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property

    Public Overloads Property GradeName()
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property

    Public Overloads Property PriceName()
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property

    Public Overloads Property Magazine()
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property

    Public Overloads Property Discount0()
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property

    Public Overloads Property PriceNo0()
        Get
            ' HtmlShop_Page_Init converts this with CLng and uses it as an index into its
            ' four-slot price array, so it must be numeric and between 0 and 3.
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property

    Public Overloads Property PriceShow0()
        Get
            ' HtmlShop_Page_Init compares this with the string "1" to decide whether grade prices
            ' are recalculated from the default price.
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property

    Public Overloads Property SP()
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property

    Public Overloads Property epaymin()
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property

    Public Overloads Property DepositOutMin()
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property

    Public Overloads Property epay_key()
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property

    Public Overloads Property epay_v_mid()
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property

    Public Overloads Property alipay_key()
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property

    Public Overloads Property alipay_email()
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property

    Public Overloads Property alipay_yck()
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property

    Public Overloads Property alipay_partner()
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property

    Public Overloads Property HDFKcity()
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property

    Public Overloads Property HDFKcityAll()
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property

    Public Overloads Property lookpage()
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property

    Public Overloads Property looknewspage()
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property

    Public Overloads Property PnoNews()
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property

    Public Overloads Property ClassSeoFolder()
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property

    Public Overloads Property ProductFolder()
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property

    Public Overloads Property NewFolder()
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property

    Public Overloads Property OtherHtmlName()
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property

    Public Overloads Property NewProHtmlName()
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property

    Public Overloads Property ClassSeoISPY()
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property

    Public Overloads Property ClassSeoOK()
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property

    Public Overloads Property LookPic()
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property

    Public Overloads Property LookPicture()
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property

    Public Overloads Property OtherPicw()
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property

    Public Overloads Property OtherPich()
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property

    Public Overloads Property MyHost()
        Get
            ' From here on, the cookie and session name settings are forwarded to the cookie
            ' helper held inside the connection helper.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property

    Public Overloads Property DEF_shopCookies()
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property

    Public Overloads Property DEF_CartCookies()
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property

    Public Overloads Property DEF_shopsession()
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property

    Public Overloads Property DEF_CommendCookies()
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property

    Public Overloads Property DEF_HitCookies()
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property

    Public Overloads Property DEF_POPerCookies()
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property

    Public Overloads Property DEF_BrowseCookies()
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property

    Public Overloads Property servName()
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property

    Public Overloads Property Csbefore()
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property

    Public Overloads Property DEF_AdminCookies()
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property

    Public Overloads Property DEF_Adminsession()
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property

    Public Overloads Property DEF_Adminrank()
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property

    Public Overloads Property DEF_tempCookies()
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property


    '   || 数据库连接定义值,方址主页面与页面元素的点映射关系        ||
    '   || 数据库连接属性代码,主页面中的属性引用组件内属性          ||

#Region " 引用类函数 "

    Public Overloads Sub OpenConn()
        ' Must be called before GetTabField, conn or any command in HtmlShop_Page_Init is used.
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Overloads Sub CloseConn()
        ' HtmlShop_Page_Init calls this before each validation message that follows OpenConn, and
        ' again after the save.
        ASPX_System_Conn.CloseConn()
    End Sub

    '===检查框架文件===
    Public Overloads Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    '读文件内容
    Public Overloads Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    ' 读文件函数
    ' Fileurl是地址，charset字符集
    Public Overloads Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    '==采集拼音中文处理函数===
    'str是中文
    Public Overloads Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    '==采集拼音中文处理函数===
    'chinese是中文
    Public Overloads Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    Public Overloads Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    ' 读文件内容，通过FSO对象
    ' strIncludeFile是路径
    Public Overloads Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    ' 创建文件，并将text写入文件
    ' strIncludeFile是路径
    ' text是写的内容
    Public Overloads Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    ' 验证文件是否存在
    ' strFilePathName文件路径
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

    ' 取GET上来的Path路径页面
    'Path是那个页面
    Public Overloads Function getHTTPPage(ByRef Path)
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    '==采集函数===
    Public Overloads Function GetBody(ByRef url)
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    '==采集函数===
    '转成BSTR
    Public Overloads Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    '==URL转成HTML===
    Public Overloads Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    Public Overloads Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    '分页函数
    Public Overloads Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    ' 分类列表
    ' strSname,属性名称
    ' intSelectedID 设置默认选中的ID号
    ' strDispID0在选项中显示ID号全部(strDispID)或仅在缺省选项中显示(strDispID0)
    Public Overloads Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    '　分类列表（批量操作列表）
    ' strSname,属性名称
    ' intSelectedID 设置默认选中的ID号
    Public Overloads Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    ' 更新商品分类的Pronum商品数量
    Public Overloads Function UpdateClassProNum()
        ' Called after a product is written so that the per-category product counts include the
        ' change; HtmlShop_Page_Init runs it while the connection is still open.
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    '操作成功提示
    'strMsg 显示的内容
    Public Overloads Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ' HtmlShop_Page_Init passes it HTML that includes links and an HTML-encoded product name,
        ' so strMsg is treated as markup.
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    ' 自动确认收货
    ' intDays 订单自动确认收货天数
    Public Overloads Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    '上一页下一页
    'sfilename:组成链接的文件名
    'totalnumber:总个数
    'maxperpage:每页显示的最大数
    'ShowTotal:是否显示总页数记录数
    'ShowAllPages:显示所有页
    'strUnit：计数单位
    Public Overloads Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Overloads Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    '==保存文件===
    Public Overloads Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    '显示错误信息
    Public Overloads Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init calls this for each failed validation; when the connection is already
        ' open, it calls CloseConn first.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    Public Overloads Function SafeRequest(ByRef ParaName, ByRef ParaType) '作用：防止XSS(跨集脚本)攻击
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    Public Overloads Function FormatSQL(ByRef strChar) '过滤单引号及转成HTML编码，防止注入攻击
        ' HtmlShop_Page_Init uses this on the product number before placing it inside quotes in
        ' the WHERE text given to GetTabField.
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Public Overloads Function disHTMLEncode2(ByRef fString) '反转HTMLEncode2 
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Public Overloads Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Public Overloads Function dvHTMLEncode(ByRef fString) '反转固定特殊字符的函数
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    '以yyyy-mm-dd HH:MM:SS格式返回时间
    Public Overloads Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    '以yyyy-mm-dd格式返回日期
    Public Overloads Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    '把yyyy-mm-dd格式返回日期转换为数字
    Public Overloads Function GetDateNum(ByRef dDate)
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    '以HH:MM:SS格式返回时间（精确到分钟）
    Public Overloads Function strGetTimeM(ByRef dDate)
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    '以yyyy-mm格式返回日期
    Public Overloads Function strGetYM(ByRef dDate)
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    '以dd天HH小时格式返回时间
    Public Overloads Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    ' 时分秒函数，计算截止时间
    ' intTimeS是时间
    Public Overloads Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    '随机密码控制函数
    Public Overloads Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    '====生成序列号函数===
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

    ' 实现截字符串函数
    ' HtmlShop_Str,要截取的字符串
    ' strlen,截取的长度
    ' strend,后面显示的字符串
    Public Overloads Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    '一般用来获取唯一一个字段的值
    'TabName,表
    'StrLimit,数据库里面查询的条件
    'FieldName,字段名
    Public Overloads Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' HtmlShop_Page_Init passes StrLimit as a complete "WHERE ..." clause and reads an
        ' empty-string result as "no matching row".
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    ' 获取所有子分类ID
    Public Overloads Function GetAllSortID(ByRef intClassID)
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    ' 替换公共模板标签函数
    ' strCode传进来的要替换的字符串
    Public Overloads Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    '取公共模板函数
    Public Overloads Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    ' 获取正确的URL函数
    ' strWebPath网站的虚拟目录
    ' intID栏目列表ID
    Public Overloads Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    ' 获取正确的URL函数
    ' strWebPath网站的虚拟目录
    ' intID前台虚拟页面ID
    ' ClassSeo这个作用是控制伪url显示的，却定是否挺态化.html还是显示具体文件明,内容页面属性
    Public Overloads Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    ' 获取绝对路径
    ' strURL:上传文件的路径
    Public Overloads Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Public Overloads Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Public Overloads Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    Public Overloads Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    'Htmll的函数
    '路径、和html
    Public Overloads Function htmll(ByRef mulu, ByRef htmlmulu, ByRef FileName, ByRef filefrom, ByRef vena, ByRef venb, ByRef venc, ByRef vend)
        ' Forwards to the HTML-config helper rather than the connection helper.
        htmll = ASPX_System_HtmlConfig.htmll(mulu, htmlmulu, FileName, filefrom, vena, venb, venc, vend)
    End Function

    Public Overloads Function CreateFolder(ByRef FolderName)
        CreateFolder = ASPX_System_HtmlConfig.CreateFolder(FolderName)
    End Function

    Public Overloads Function ReplaceBadChar(ByRef strChar)
        ' Goes through the admin-check object held by the HTML-config helper, not through this
        ' page's own ASPX_System_CheckAdmin field.
        ReplaceBadChar = ASPX_System_HtmlConfig.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

#End Region

#End Region

#End Region

    ''' <summary>
    ''' Saves the product form: HtmlShop_Action Add adds a product, Modify changes the product id.
    ''' A product needs a name, a category and a product number no other product has. Where
    ''' PriceShow0 is 1, the price each member grade sees (its PriceShow), where that is not the
    ''' default price PriceNo0, becomes the default price times the grade's Discount / 100. The
    ''' category product counts are then recounted.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' price has four slots, 0 to 3, which match the Price0 to Price3 columns and the PriceShow
        ' slot numbers of the grades.
        Dim cmd, price(3), k, ProName
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        id = Request.Form("id")
        ' A missing or non-numeric id becomes 0, which is also the value used when adding. CLng
        ' rounds a fractional string, so "7.6" gives 8.
        If Not IsNumeric(id) Then id = 0
        id = CLng(id)
        cid = Request.Form("classid")
        ' Only the numeric check happens here; the category's existence is checked after the
        ' connection opens, so a non-numeric value becomes 0 and fails that lookup unless a
        ' category 0 exists.
        If Not IsNumeric(cid) Then cid = 0
        ProNo = Trim(Request.Form("ProNo"))
        ProName = Trim(Request.Form("ProName"))
        ' Appending "" turns a missing form field (Nothing) into an empty string, so the text
        ' parameters never receive Nothing.
        remark = Request.Form("remark") & ""
        strContent = Request.Form("Content") & ""
        ' Each posted price that is missing or non-numeric becomes 0; CDec keeps the fractional
        ' part, so "12.50" stays 12.5.
        For i = 0 To 3
            price(i) = 0
            If IsNumeric(Request.Form("Price" & i)) Then price(i) = CDec(Request.Form("Price" & i))
        Next
        ' The page head is written before any check runs, so any error or success message appears
        ' inside this body.
        Response.Write("<html><head><meta charset=""utf-8""><title>保存商品</title></head><body>")
        ' These checks need no database, so they run before OpenConn.
        If HtmlShop_Action <> "Add" And HtmlShop_Action <> "Modify" Then MessageError("未知的操作。")
        If ProName = "" Then MessageError("请填写商品名称。")
        If ProNo = "" Then MessageError("请填写商品编号。")
        OpenConn()
        ' The category id goes through CLng before it is put into the SQL text, so only a number
        ' reaches the WHERE clause.
        If GetTabField("HtmlShop_Class", "WHERE classid=" & CLng(cid), "classid") = "" Then CloseConn() : MessageError("请选择商品分类。")
        ' A Modify is only allowed when the row to update exists; Add skips this lookup.
        If HtmlShop_Action = "Modify" And GetTabField("HtmlShop_Product", "WHERE pro_id=" & id, "pro_id") = "" Then CloseConn() : MessageError("商品不存在。")
        ' Looks for another product with the same number, leaving out the row being edited. For an
        ' Add, id is 0, so every product whose pro_id is not 0 is compared. The other product's
        ' name is returned so the message can say who holds the number.
        reProNo = GetTabField("HtmlShop_Product", "WHERE ProNo='" & FormatSQL(ProNo) & "' AND pro_id<>" & id, "ProName")
        ' Both values are HTML-encoded because they come from the form or the database and are
        ' written into the page.
        If reProNo <> "" Then CloseConn() : MessageError("商品编号 " & Server.HtmlEncode(ProNo) & " 已被商品 " & Server.HtmlEncode(reProNo) & " 使用。")
        If PriceShow0 = "1" Then
            ProGrade = New System.Data.DataTable()
            ' Reads every member grade ordered by id; each row gives the price slot that grade
            ' sees (PriceShow) and its Discount as a percentage.
            ProGrade.Load(New MySqlConnector.MySqlCommand("SELECT Discount, PriceShow FROM HtmlShop_Grade ORDER BY id", conn).ExecuteReader())
            For Each k In ProGrade.Rows
                PriceShow = k("PriceShow")
                ' Example: with PriceNo0 = 0, price(0) = 100, and a grade whose PriceShow is 2 and
                ' Discount is 85, price(2) becomes 100 * 85 / 100 = 85. With price(0) = 19.99 and
                ' Discount 95 the result 18.9905 is rounded to 18.99. PriceShow must be 0 to 3
                ' because it indexes price. If several grades share a slot, the last one in id
                ' order sets it. The slot equal to PriceNo0 keeps the posted value.
                If PriceShow <> CLng(PriceNo0) Then price(PriceShow) = Math.Round(price(CLng(PriceNo0)) * k("Discount") / 100, 2)
            Next
        End If
        ' Both branches bind the same named parameters, so the single block of AddWithValue calls
        ' below serves either statement.
        If HtmlShop_Action = "Add" Then
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Product (classid, Markid, ProNo, ProName, TitleColor, Price0, Price1, Price2, Price3, Score, Point, Stock, Picture, Kind, Hide, NeedInfo, AddInfo, Content, remark) " & _
                "VALUES (@classid, @markid, @prono, @name, @color, @price0, @price1, @price2, @price3, @score, @point, @stock, @picture, @kind, @hide, @needinfo, @addinfo, @content, @remark)", conn)
        Else
            cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product SET classid=@classid, Markid=@markid, ProNo=@prono, ProName=@name, TitleColor=@color, Price0=@price0, Price1=@price1, Price2=@price2, Price3=@price3, Score=@score, Point=@point, Stock=@stock, " & _
                "Picture=@picture, Kind=@kind, Hide=@hide, NeedInfo=@needinfo, AddInfo=@addinfo, Content=@content, remark=@remark WHERE pro_id=@id", conn)
        End If
        ' Added in both cases; only the UPDATE text refers to @id.
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@classid", CLng(cid))
        ' The numeric columns go through FormNum, so a missing or non-numeric field is stored as 0
        ' rather than failing the command.
        cmd.Parameters.AddWithValue("@markid", FormNum("Markid"))
        cmd.Parameters.AddWithValue("@prono", ProNo)
        cmd.Parameters.AddWithValue("@name", ProName)
        cmd.Parameters.AddWithValue("@color", Trim(Request.Form("TitleColor")))
        ' Binds the four prices after any grade discounts have been applied, so the stored grade
        ' prices are the computed ones, not the posted ones.
        For i = 0 To 3
            cmd.Parameters.AddWithValue("@price" & i, price(i))
        Next
        cmd.Parameters.AddWithValue("@score", FormNum("Score"))
        cmd.Parameters.AddWithValue("@point", FormNum("Point"))
        cmd.Parameters.AddWithValue("@stock", FormNum("Stock"))
        cmd.Parameters.AddWithValue("@picture", Trim(Request.Form("Picture")))
        cmd.Parameters.AddWithValue("@kind", FormNum("Kind"))
        cmd.Parameters.AddWithValue("@hide", FormNum("Hide"))
        ' These two fields are stored as free text, with a missing field becoming an empty string.
        cmd.Parameters.AddWithValue("@needinfo", Request.Form("NeedInfo") & "")
        cmd.Parameters.AddWithValue("@addinfo", Request.Form("AddInfo") & "")
        cmd.Parameters.AddWithValue("@content", strContent)
        cmd.Parameters.AddWithValue("@remark", remark)
        ' Writes exactly one product row: a new one for Add, or the row matching pro_id for
        ' Modify.
        cmd.ExecuteNonQuery()
        If HtmlShop_Action = "Add" Then id = cmd.LastInsertedId
        UpdateClassProNum()
        CloseConn()
        ' The product name is HTML-encoded for the message. The id is a number by now, so it can
        ' go into the link's query string as it is.
        ShowActionMsg("保存成功", "商品 <b>" & Server.HtmlEncode(ProName) & "</b> 已保存。<a href=""_System_ProductEdit.aspx?id=" & id & """>修改</a> <a href=""ProductAdd.aspx"">继续添加</a> <a href=""ASPXCode_ProductList.aspx"">商品管理</a>")
        ' Closes the document opened before the checks.
        Response.Write("</body></html>")
    End Sub

    ' The whole number posted as strName, 0 when it is not a number.
    Function FormNum(ByVal strName)
        ' Any field that is missing or fails IsNumeric gives 0.
        FormNum = 0
        ' CLng rounds halves to the nearest even number, so "2.5" gives 2 and "3.5" gives 4. A
        ' value that passes IsNumeric but is outside the Long range, such as "1e30", makes CLng
        ' throw an OverflowException.
        If IsNumeric(Request.Form(strName)) Then FormNum = CLng(Request.Form(strName))
    End Function
End Class
