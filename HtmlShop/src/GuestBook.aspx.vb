Imports System.Web.HttpContext
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.String
Imports System.Net.Mail
Imports System.Drawing.RotateFlipType
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class _System_GuestBook
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Declared without As, so these fields are Object and late-bound. Page_Load sets
    ''' HtmlShop_Host_Class_Object to this page before anything else.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' HtmlShop_Page_Init writes its links, form actions and ShowPage argument as literal
    ''' "GuestBook.aspx" strings rather than reading this constant, so changing the constant does
    ''' not change where this page links or posts.
    ''' </summary>
    Public Const strFileName = "GuestBook.Aspx"
    ''' <summary>
    ''' Fixed at compile time. ShowPage's parameter of the same name hides this constant inside that
    ''' function.
    ''' </summary>
    Public Const MaxPerPage = 20 '页面设置变量
    ''' <summary>
    ''' Holds the posted Action field for the current request. HtmlShop_Page_Init reads it from
    ''' Request.Form only, so a value in the query string never reaches it.
    ''' </summary>
    Public HtmlShop_Action
    ''' <summary>
    ''' The four message fields below are assigned at the start of HtmlShop_Page_Init on every
    ''' request, before any output is written. They are only read while the page renders.
    ''' </summary>
    Public msgNothing
    Public TitleNo
    Public TitleYes
    Public TitleAll
    ''' <summary>
    ''' Current page number after HtmlShop_Page_Init has parsed and clamped it, so it is 1 or more.
    ''' It holds a Long inside an Object, and the arithmetic that builds the LIMIT offset is done
    ''' late-bound on that value.
    ''' </summary>
    Public page
    ''' <summary>
    ''' Number of entries that match the current filter, not only those on the current page.
    ''' HtmlShop_Page_Init passes it to ShowPage to build the page links.
    ''' </summary>
    Public totalPut
    Public SytavexShopXML

    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Both module references stay Nothing until HtmlShop_InitIncludeFiles runs, and every property
    ''' and helper call below goes through them.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Nothing is set up at construction; the modules are created in Page_Load.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Shared, so it can be read without a page instance. The getter assigns to the property's own
    ''' name, and that assignment is what the property returns.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0()
        Get
            ElreLorWebCode0 = ""
        End Get
    End Property

    ''' <summary>
    ''' Works the same way as ElreLorWebCode0: it is Shared, takes no instance state and returns the
    ''' value its getter assigns.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1()
        Get
            ElreLorWebCode1 = ""
        End Get
    End Property

    ''' <summary>
    ''' This page keeps no copy of the connection objects or settings. Each property below reads and
    ''' writes straight through ASPX_System_Conn, so a value set here is seen by any code reading
    ''' the same member of that module, and the other way round.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to each MySqlCommand it builds. Whatever
            ' OpenConn leaves in the module's conn must therefore convert at run time to that
            ' command's connection type, or the constructor call fails.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ' Assigning here replaces the connection object the Conn module holds, so the next
            ' OpenConn, CloseConn or command built from conn works on the new object.
            ASPX_System_Conn.conn = value
        End Set
    End Property

    Public Property connstr()
        Get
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

    ''' <summary>
    ''' HtmlShop_Page_Init assigns a DataTable through this property. From then on, the module's rs
    ''' holds that table, and any code reading rs sees it in place of whatever was there before.
    ''' </summary>
    Public Property rs()
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ' The setter stores the reference itself in the module, and the page keeps nothing of
            ' its own. Reading rs right after a set returns the same object.
            ASPX_System_Conn.rs = value
        End Set
    End Property

    Public Property rs1()
        Get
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
    ''' There is one sql slot, held by the Conn module. A value written through this page is read by
    ''' anything else using the module's sql, and a later write from there overwrites it.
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
    ''' From here on, settings live on ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.
    ''' Every access walks that chain, so it throws if any object along it is Nothing.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            ' Each read walks three objects, Conn, Function and Const. A write changes the
            ' settings object that the Conn module's chain points to, not a copy kept by this
            ' page.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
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

    Public Property DEF_SQLpassword()
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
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

    Public Property DEF_ElreLorWebKey()
        Get
            ' The page-side name differs from the settings member it maps to, DEF_QShopWebKey. A
            ' search for this property's name will not find the field it reads or writes.
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ' Writing here sets DEF_QShopWebKey on the settings object. Code that reads that
            ' member directly sees the value assigned through DEF_ElreLorWebKey.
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
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property

    Public Property epaymin()
        Get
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
    ''' Cookie and session names come from ASPX_System_Conn.ASPX_System_SetCookies, which is a
    ''' separate object from the settings above.
    ''' </summary>
    Public Property MyHost()
        Get
            ' Unlike the settings above, these cookie and session names are read from
            ' ASPX_System_SetCookies. That object must be present on the Conn module as well as
            ' the Conn module itself.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property

    Public Property DEF_shopCookies()
        Get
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
    ''' Forwards to the Conn module, whose conn, rs, rs1 and rs2 are the same objects exposed by the
    ''' properties above.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this before it builds any command. Both the write command and
        ' the listing query run on the conn opened here.
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this only after the listing rows have been loaded into a
        ' DataTable. The rendering that follows then reads the table with the connection already
        ' closed.
        ASPX_System_Conn.CloseConn()
    End Sub

    Public Function CheckSytavexHtmlShop()
        ' Returns whatever the Function module returns, unchanged. This page adds no checks of its
        ' own.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''' <summary>
    ''' The helper wrappers declare ByRef parameters. Arguments given as expressions or constants
    ''' are passed as temporary copies, while a variable passed in can be changed if the shared
    ''' helper assigns to the parameter it receives.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        ' Filepath is passed on by reference again. A variable the caller hands in can therefore
        ' be changed by the shared helper, not by this wrapper.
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
    ''' The page parameter hides the page field, so inside this function only the argument is used
    ''' and the field is left alone.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' All five arguments travel ByRef into the helper. If the caller passes its own variables,
        ' they can come back changed.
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

    ''' <summary>
    ''' Inside this function MaxPerPage means the parameter, not the class constant. Passing the
    ''' constant to this ByRef parameter hands over a temporary copy, so the constant itself never
    ''' changes.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' HtmlShop_Page_Init calls this with the literal page name, the filtered total, the class
        ' constant, True for both display flags, and a unit caption. Its HTML result is written
        ' straight to the response.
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
    ''' These wrappers reach one level further down, into ASPX_System_FunctionGlobal or
    ''' ASPX_System_FunctionSystem, so they also need those objects to be present on
    ''' ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' Reaching the helper needs ASPX_System_FunctionGlobal on the Function module, one object
        ' deeper than the wrappers above.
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
        ' HtmlShop_Page_Init calls this with the guestbook table, the same WHERE clause used for
        ' the listing, and "COUNT(*)" as the field. It then converts the result with CLng, so the
        ' result must be numeric or a numeric string.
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
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' Goes through ASPX_System_FunctionSystem rather than ASPX_System_FunctionGlobal, so it
        ' needs that object to be set on the Function module.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' Goes to ASPX_System_CheckAdmin rather than ASPX_System_Conn, so it works only once that
    ''' module has been created.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' Creates fresh module instances on every call. A second call replaces the existing ones
    ''' without calling their HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' The reference to any earlier Conn module is overwritten here, so code still holding the
        ' old instance no longer shares state with this page.
        ASPX_System_Conn = New _System_Conn()
        ' The host object is assigned before the module's own HtmlShop_InitIncludeFiles, so the
        ' module can already refer back to this page while it initialises.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ' CheckAdmin is set up after Conn. ReplaceBadChar is the only wrapper here that depends on
        ' it.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Both fields are set to Nothing afterwards. After this call, or before
    ''' HtmlShop_InitIncludeFiles, every forwarding member throws a NullReferenceException, and a
    ''' second call throws at the first module.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Conn is unloaded before CheckAdmin. If Conn's unload throws, neither field is cleared
        ' and CheckAdmin is never unloaded.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing

        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Everything this page needs is built here, not in the constructor or during Init. Code
    ''' running in PreInit or Init therefore finds ASPX_System_Conn and ASPX_System_CheckAdmin still
    ''' Nothing, and any forwarding property or helper call made there throws a
    ''' NullReferenceException.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must come first. HtmlShop_InitIncludeFiles hands this field to each module before
        ' the module initialises, so without it the modules would receive Nothing instead of this
        ' page.
        HtmlShop_Host_Class_Object = Me
        ' Page_Load does not call HtmlShop_UnloadIncludeFiles. The modules created here stay
        ' referenced by this page after HtmlShop_Page_Init returns.
        Call HtmlShop_InitIncludeFiles()
        ' Runs only after both modules exist, so HtmlShop_Page_Init may use conn, the settings
        ' properties and the helper calls.
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' The guestbook entries, all (TitleAll), replied (type yes, TitleYes) or not (type no,
    ''' TitleNo), with paging; per Action: Reply saves the reply to entry id, Del deletes it.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Declared without As, so every local here is Object. cmd starts as Nothing, and the test
        ' after the Select Case depends on that to skip the write when no known Action was posted.
        Dim cmd, strWhere, strUrl, k
        ' These captions label the three filter links, and msgNothing is the text shown when the
        ' current page has no entries.
        TitleAll = "全部留言"
        TitleYes = "已回复留言"
        TitleNo = "未回复留言"
        msgNothing = "没有留言。"
        ' An empty clause means no filter. Any type value other than "yes" or "no", including a
        ' missing one, lists all entries.
        strWhere = ""
        ' The SQL gets one of two fixed clauses and never the raw request value. Under SQL
        ' comparison rules a row whose reply is NULL matches neither clause, so it appears only in
        ' the unfiltered list.
        If Request("type") = "yes" Then strWhere = "WHERE reply<>''"
        If Request("type") = "no" Then strWhere = "WHERE reply=''"
        ' Val reads the leading number and CLng rounds it. For example, "3" gives 3, "2.7" gives
        ' 3, "abc" or a missing value gives 0, and "-4" gives -4. A value too large for a Long
        ' throws OverflowException.
        page = CLng(Val(Request("page")))
        ' Clamping keeps the LIMIT offset (page - 1) * 20 from going negative. Page 1 skips 0
        ' rows, and page 3 skips 40 and shows rows 41 to 60.
        If page < 1 Then page = 1
        ' Form actions built from this keep the current filter and the clamped page, so after a
        ' reply or delete the browser returns to the same view. The ampersand is written as &amp;
        ' because the URL goes inside an HTML attribute, and the browser decodes it back to &.
        strUrl = "GuestBook.aspx?type=" & Server.UrlEncode(Request("type")) & "&amp;page=" & page
        ' Only a posted form field is read here, so following a GET link never triggers an update
        ' or a delete. Only the forms rendered below carry this field.
        HtmlShop_Action = Request.Form("Action")
        ' The connection is opened before the Select Case because both the optional write and the
        ' later count and listing use it.
        OpenConn()
        ' Only the exact strings "Reply" and "Del" build a command, and the match is
        ' case-sensitive. Any other value leaves cmd as Nothing, so the request only lists
        ' entries.
        Select Case HtmlShop_Action
            Case "Reply"
                ' The reply text and the row id go in as parameters, not as pasted SQL text.
                ' ReplyTime is set by the database clock at the moment of the update.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_GuestBook SET reply=@reply, ReplyTime=NOW() WHERE id=@id", conn)
            Case "Del"
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_GuestBook WHERE id=@id", conn)
        End Select
        ' Both parameters are added whichever statement was chosen, so one block serves Reply and
        ' Del alike.
        If Not cmd Is Nothing Then
            ' Appending "" turns a missing reply field into an empty string, so the column is
            ' never set to NULL here. An emptied textarea therefore saves '', and the entry then
            ' matches the type=no filter.
            cmd.Parameters.AddWithValue("@reply", Request.Form("reply") & "")
            ' Val gives a Double here. A missing or non-numeric id becomes 0, and "12abc" becomes
            ' 12, so the statement affects only rows whose id equals that number.
            cmd.Parameters.AddWithValue("@id", Val(Request.Form("id")))
            ' The write runs before the count and the listing query, so the page rendered in this
            ' same response already shows the changed reply or the removed entry.
            cmd.ExecuteNonQuery()
        End If
        ' The same strWhere is used as in the listing query, so the total matches the filtered
        ' rows that ShowPage pages through. For example, 45 unreplied entries give three pages of
        ' 20.
        totalPut = CLng(GetTabField("HtmlShop_GuestBook", strWhere, "COUNT(*)"))
        ' MySQL's LIMIT offset, count returns at most 20 rows starting after the skipped ones.
        ' ORDER BY id DESC puts the highest ids first, and strWhere holds only one of the fixed
        ' clauses chosen above.
        cmd = New MySqlConnector.MySqlCommand(CStr("SELECT id, username, title, content, reply, AddTime FROM HtmlShop_GuestBook " & strWhere & " ORDER BY id DESC LIMIT @skip, @take"), conn)
        ' MaxPerPage here is the class constant, because this method has no parameter of that
        ' name. With page 2 the offset is (2 - 1) * 20 = 20.
        cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' A DataTable is assigned through the rs property, so the Conn module's rs now holds these
        ' rows. Load reads every returned row while the connection is still open.
        rs = New System.Data.DataTable()
        rs.Load(cmd.ExecuteReader())
        ' Closing here is safe for rendering because the rows already sit in the DataTable. Any
        ' code that reads from conn after this point would find it closed.
        CloseConn()
        ' The filter links carry no page number, so switching between all, replied and unreplied
        ' always starts again at page 1.
        Response.Write("<html><head><meta charset=""utf-8""><title>留言管理</title></head><body><h3>留言管理</h3>" & _
            "<p><a href=""GuestBook.aspx"">" & TitleAll & "</a> | <a href=""GuestBook.aspx?type=yes"">" & TitleYes & "</a> | <a href=""GuestBook.aspx?type=no"">" & TitleNo & "</a></p>")
        ' This also covers a page number past the end. With 30 entries, page 3 skips 40 rows,
        ' finds none and shows only this message above the page links.
        If rs.Rows.Count = 0 Then Response.Write("<p>" & msgNothing & "</p>")
        ' k is each DataRow in id-descending order, at most 20 per page. Its columns are read
        ' late-bound by name, so a renamed column fails only at run time.
        For Each k In rs.Rows
            ' Title and username are HTML-encoded before output, while content goes through
            ' HTMLEncode2, whose rules live in the FunctionGlobal module. AddTime is written in
            ' its default string form.
            Response.Write("<table border=""1"" width=""100%""><tr><td><b>" & Server.HtmlEncode(k("title")) & "</b> " & Server.HtmlEncode(k("username")) & " " & k("AddTime").ToString() & "</td></tr><tr><td>" & HTMLEncode2(k("content")) & "</td></tr>" & _
                "<tr><td><form method=""post"" action=""" & strUrl & """><input type=""hidden"" name=""Action"" value=""Reply""><input type=""hidden"" name=""id"" value=""" & k("id") & """>回复：<br><textarea name=""reply"" rows=""3"" cols=""60"">" & Server.HtmlEncode(k("reply")) & "</textarea> <input type=""submit"" value=""回复""></form>" & _
                "<form method=""post"" action=""" & strUrl & """><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""id"" value=""" & k("id") & """><input type=""submit"" value=""删除""></form></td></tr></table>")
        Next
        ' The class constant goes into ShowPage's ByRef parameter as a temporary copy. The closing
        ' body and html tags are appended after the page links, so they come last in the response.
        Response.Write(ShowPage("GuestBook.aspx", totalPut, MaxPerPage, True, True, "条留言") & "</body></html>")
    End Sub
End Class
