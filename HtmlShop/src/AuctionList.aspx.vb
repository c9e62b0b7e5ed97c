Option Explicit On
Option Strict Off

Imports System.Web, System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.IO
Imports System, System.Collections

Partial Public Class _System_AuctionList
    Inherits System.Web.UI.Page



#Region "  AuctionList.aspx页面代码"


    ''' <summary>
    ''' Const members cannot be reassigned at run time. Both are shared by every instance of the
    ''' page.
    ''' </summary>
    Public Const strFileName = "AuctionList.Aspx"
    ''' <summary>
    ''' Any member that has its own parameter named MaxPerPage hides this constant within that
    ''' member.
    ''' </summary>
    Public Const MaxPerPage = 20
    ''' <summary>
    ''' With no As clause and Option Strict Off, these are Object and start as Nothing until the
    ''' page assigns them.
    ''' </summary>
    Public page, totalPut
    ''' <summary>
    ''' Typed Object and Nothing until Page_Load stores the page itself here. It must be set before
    ''' HtmlShop_InitIncludeFiles runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Also Object, and Nothing until assigned.
    ''' </summary>
    Public HtmlShop_Action, AuctionID  '参数
    ''' <summary>
    ''' Declared without an As clause, so under Option Strict Off it is Object and holds Nothing
    ''' until some caller assigns it.
    ''' </summary>
    Public SytavexShopXML '站点版本号
    ''' <summary>
    ''' Administrator details held on the page. Each is Object and Nothing until assigned.
    ''' </summary>
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Nothing until HtmlShop_InitIncludeFiles runs, and Nothing again after
    ''' HtmlShop_UnloadIncludeFiles. Every pass-through member below depends on it.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Same lifetime as ASPX_System_Conn. Only ReplaceBadChar goes through it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin


    ''' <summary>
    ''' Builds the two helper objects this page delegates to, in a fixed order: database/settings
    ''' helper first, then the administrator check. Each call creates fresh instances and overwrites
    ''' both fields. Instances from an earlier call are not unloaded here.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        '实例化包含的文件

        ASPX_System_Conn = New _System_Conn
        ' The host reference is handed over before the helper's own HtmlShop_InitIncludeFiles
        ' call, so it is already set when that call runs.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The connection helper finishes its own setup before the administrator check is even
        ' created, so whatever it builds is already in place by the time the second helper
        ' initializes.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' Created only after the connection helper is initialized. The only thing this method
        ' hands it is the host reference, so the two helpers share nothing else through this page.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' The administrator check gets the same host object as the connection helper, so both work
        ' against this one page instance.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' Its own setup runs last, so when this method returns both helpers are ready and every
        ' pass-through member below can be used.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

    End Sub


    ''' <summary>
    ''' Releases both helpers in the same order they were created. Both fields must be non-Nothing,
    ''' so calling this before HtmlShop_InitIncludeFiles, or calling it twice, throws
    ''' NullReferenceException on the first unload call.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        '释放包含文件

        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field after unloading means any later use of a pass-through member fails
        ' with NullReferenceException rather than reaching an unloaded helper.
        ASPX_System_Conn = Nothing

        ' If the connection helper's unload throws, execution never reaches this line, which
        ' leaves the administrator check loaded and its field still set.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing

    End Sub


    ''' <summary>
    ''' Runs on every request, including the post that carries Action Del, so each request builds
    ''' fresh helpers. It does not call HtmlShop_UnloadIncludeFiles, so the helpers remain loaded
    ''' after the response is written.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The host object is set to this page before the helpers are built, because
        ' HtmlShop_InitIncludeFiles copies this field into each helper. Swapping these two steps
        ' would hand every helper Nothing.
        HtmlShop_Host_Class_Object = Me

        '实例化包含的文件
        Call HtmlShop_InitIncludeFiles()


        '继承类文件
        Call HtmlShop_Page_Init()

    End Sub

    ''' <summary>
    ''' Shared, so it can be read without a page instance and does not depend on the helpers being
    ''' loaded. It returns the same fixed value on every read.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0()

        Get
            ' Assigning to the property name inside Get sets its return value; with no As clause
            ' the result is typed Object.
            ElreLorWebCode0 = ""
        End Get
    End Property
    ''' <summary>
    ''' Shared and fixed like ElreLorWebCode0, with no dependence on the helpers.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1()

        Get
            ' Same pattern as ElreLorWebCode0: the Get has no other logic, so reading it cannot
            ' fail even when no page instance or helper exists.
            ElreLorWebCode1 = ""
        End Get
    End Property
    ''' <summary>
    ''' Every property from here on holds no state of its own. Get and Set read and write the
    ''' matching member on a helper, so the page and the helper always see one shared value. They
    ''' work only between HtmlShop_InitIncludeFiles and HtmlShop_UnloadIncludeFiles; outside that
    ''' window ASPX_System_Conn is Nothing and any access throws.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' HtmlShop_Page_Init hands this value to every MySqlCommand it builds, and it reads it
            ' only after OpenConn has run.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' Of the three connection members, HtmlShop_Page_Init uses only conn; connstr and db are
    ''' passed through for other callers.
    ''' </summary>
    Public Property connstr() As Object
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db() As Object
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 are the helper's own record set slots. Assigning one here replaces the
    ''' object the helper holds, not a page-local copy.
    ''' </summary>
    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init stores a DataTable here and then calls rs.Load and rs.Rows on it.
            ' Under Option Strict Off those calls are late-bound on Object, so a misspelled member
            ' fails only at run time.
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value As Object)
            ' After HtmlShop_Page_Init runs, the helper's rs slot keeps that DataTable, so any
            ' other code reading the helper's rs sees the auction rows of the current page.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    ''' <summary>
    ''' rs1 and rs2 are not touched by HtmlShop_Page_Init, so whatever the helper holds in those
    ''' slots is left as it was.
    ''' </summary>
    Public Property rs1() As Object
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2() As Object
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    ''' <summary>
    ''' sql is shared with the helper the same way. A value set here is what the helper sees next.
    ''' </summary>
    Public Property sql() As Object
        Get
            ' HtmlShop_Page_Init does not use this; its queries are built directly as MySqlCommand
            ' text with bound parameters.
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key() As Object
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice() As Object
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Settings from here to OtherPich live on ASPX_System_Const, reached through
    ''' ASPX_System_Function. A Set here changes the value for every caller that reads through that
    ''' same const object, not just for this page.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            ' Each access walks three objects. If ASPX_System_Function or ASPX_System_Const is
            ' Nothing on the helper, the NullReferenceException comes from that step rather than
            ' from ASPX_System_Conn.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname() As Object
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    ''' <summary>
    ''' The database settings from here to DEF_ShopDatabase go through the same chain.
    ''' HtmlShop_Page_Init reads none of them directly and relies on OpenConn instead.
    ''' </summary>
    Public Property DEF_SQLserver() As Object
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase() As Object
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername() As Object
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword() As Object
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase() As Object
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_ElreLorWebKey() As Object
        Get
            ' The page-side name and the settings member differ: reads and writes here go to
            ' DEF_QShopWebKey, so that is the name to look for on the settings object.
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID() As Object
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode() As Object
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode() As Object
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl() As Object
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage() As Object
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname() As Object
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON() As Object
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName() As Object
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName() As Object
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine() As Object
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0() As Object
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0() As Object
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0() As Object
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP() As Object
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property epaymin() As Object
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin() As Object
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key() As Object
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid() As Object
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key() As Object
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email() As Object
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck() As Object
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner() As Object
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity() As Object
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll() As Object
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init does not read this setting; its page size is the constant MaxPerPage, so
    ''' changing lookpage does not change how many auctions are listed.
    ''' </summary>
    Public Property lookpage() As Object
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage() As Object
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews() As Object
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property ClassSeoFolder() As Object
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder() As Object
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder() As Object
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName() As Object
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName() As Object
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY() As Object
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK() As Object
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic() As Object
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture() As Object
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw() As Object
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich() As Object
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' Cookie and session names from here to DEF_tempCookies live on ASPX_System_SetCookies, a
    ''' separate member of ASPX_System_Conn from the settings object above.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            ' A NullReferenceException here points at ASPX_System_SetCookies being unset,
            ' independent of whether the settings object behind the properties above is loaded.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies() As Object
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies() As Object
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession() As Object
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies() As Object
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies() As Object
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies() As Object
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies() As Object
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName() As Object
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore() As Object
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property DEF_AdminCookies() As Object
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession() As Object
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank() As Object
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies() As Object
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
    ''' <summary>
    ''' Opening and closing go to ASPX_System_Conn, so the page and the helper share one connection
    ''' state through the conn property.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this before reading the form, so the delete, count and select
        ' steps all run after it.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this once the DataTable is filled; after that it works only
        ' with in-memory rows and the ShowPage call.
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' Takes no arguments. The result comes entirely from ASPX_System_Function.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        ' Called without parentheses, which Visual Basic treats the same as an empty argument
        ' list.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
    End Function
    ''' <summary>
    ''' All wrappers from here on pass their arguments through unchanged and return the callee's
    ''' result as Object, since no return type is declared. Parameters are ByRef, so if the callee
    ''' also takes them ByRef, a value it reassigns reaches the caller's variable.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        ' Filepath is passed on exactly as received; the wrapper adds no check of its own.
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
    ''' The parameter named page shadows the public field page inside this wrapper. The argument
    ''' passed in is what reaches ShowPageNav, not the field.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' pages and total are separate arguments, and the wrapper does nothing to keep them
        ' consistent with each other.
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    ''' <summary>
    ''' Takes the total count, the per-page count and the current page as separate arguments, while
    ''' ShowPageNav takes a page count and the current page.
    ''' </summary>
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
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' The parameter named MaxPerPage shadows the class constant inside this wrapper. The caller's
    ''' argument, not the constant 20, is what reaches ShowPage.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' HtmlShop_Page_Init passes the constant 20 and the field totalPut here. A constant given
        ' to a ByRef parameter travels as a temporary copy, so nothing the callee does can change
        ' the constant.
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
    ''' Request reading and text helpers from here to GetStr2D go through
    ''' ASPX_System_FunctionGlobal, one level below ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init asks for page with a second argument of 2 and still validates the
        ' result itself, so paging does not depend on what this returns.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        ' HtmlShop_Page_Init binds its values as MySqlCommand parameters and does not pass them
        ' through this.
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    ''' <summary>
    ''' The listing uses Server.HtmlEncode for its text cells rather than these encoders.
    ''' </summary>
    Public Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    ''' <summary>
    ''' The listing formats its start and end times with Format directly rather than through these
    ''' date helpers.
    ''' </summary>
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
    ''' <summary>
    ''' Takes no arguments, so each result depends only on the callee.
    ''' </summary>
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
        ' HtmlShop_Page_Init calls this with COUNT(*) in the field slot and wraps the result in
        ' CLng, so a non-numeric result throws InvalidCastException, while Nothing converts to 0.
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
    ''' <summary>
    ''' This is the only wrapper that goes through ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' HtmlShop_Page_Init does not call this; the list shows auctions only, and bid rows are
        ' touched there only by the delete statement.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' Unlike every other wrapper, this one goes through ASPX_System_CheckAdmin. It depends on that
    ''' helper being loaded, not on ASPX_System_Conn.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function


#End Region
    ''' <summary>
    ''' The auctions, newest first, with paging and their state; Action Del deletes the ticked
    ''' ones (AuctionID) and their bids.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' k and cmd are untyped Object locals, and each is reused: k holds an id string in the
        ' delete loop and a DataRow in the output loop, while cmd holds each delete command and
        ' then the select.
        Dim k, cmd
        ' The connection opens before the form is read and stays open through the delete, the
        ' count and the select, until CloseConn after the rows are loaded.
        OpenConn()
        ' Request.Form reads only the posted body, so a plain GET leaves this Nothing. Under
        ' Option Strict Off, Nothing compares as an empty string, the test below fails and no row
        ' is deleted. The form written at the end always posts Action with the value Del from its
        ' hidden field.
        HtmlShop_Action = Request.Form("Action")
        ' ASP.NET joins several checked boxes that share one name into a single comma-separated
        ' value, so ticking auctions 12 and 15 arrives here as 12,15.
        AuctionID = Request.Form("AuctionID")
        ' Any other value, including a missing one, skips straight to the listing.
        If HtmlShop_Action = "Del" Then
            ' Split turns 12,15 into the elements 12 and 15, one loop pass each. If Del is posted
            ' with no box ticked, AuctionID is Nothing, Split returns a single empty element, and
            ' CLng below throws InvalidCastException before any delete runs.
            For Each k In Split(AuctionID, ",")
                ' Each id gets its own command carrying both statements, so the auction row and
                ' its bid rows in HtmlShop_AuctionRec go in one round trip and share the one @aid
                ' parameter. Ids are processed one by one, so a failure on a later id leaves the
                ' earlier ones already deleted.
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Auction WHERE aid=@aid; DELETE FROM HtmlShop_AuctionRec WHERE aid=@aid", conn)
                ' CLng turns the posted text into a number before binding, so 15 becomes 15, while
                ' a non-numeric value throws InvalidCastException and ends the loop. Binding it as
                ' a parameter keeps the posted text out of the SQL string.
                cmd.Parameters.AddWithValue("@aid", CLng(k))
                ' The affected-row count is discarded; an id that matches no auction deletes
                ' nothing and raises no error.
                cmd.ExecuteNonQuery()
            Next
        End If

        ' Paging is worked out only after any deletion, so the count and the page of rows below
        ' already leave out the auctions just removed.
        page = SafeRequest("page", 2)
        ' Any value that IsNumeric rejects falls back to the first page, so a missing or malformed
        ' page parameter still yields a listing.
        If Not IsNumeric(page) Then page = 1
        ' Zero and negative page numbers also go to page 1, which keeps the skip offset below from
        ' going negative. There is no upper bound: a page past the last one gives an empty table
        ' and a listing with only the header row.
        If page < 1 Then page = 1
        ' The count covers every auction, matching the unfiltered select, and is used only as the
        ' total handed to ShowPage.
        totalPut = CLng(GetTabField("HtmlShop_Auction", "", "COUNT(*)"))
        ' The LEFT JOIN keeps auctions whose product row is missing; for those, ProName comes back
        ' as DBNull. Sorting by aid descending puts the highest ids on page 1.
        cmd = New MySqlConnector.MySqlCommand("SELECT a.aid, a.SN, a.StartPrice, a.PriceStep, a.FreezeFund, a.StartTime, a.EndTime, a.state, p.ProName FROM HtmlShop_Auction a LEFT JOIN HtmlShop_Product p ON p.pro_id=a.pro_id ORDER BY a.aid DESC LIMIT @skip, @take", conn)
        ' The offset is the number of rows before this page. For page 3 it is (3 - 1) * 20 = 40,
        ' so with @take at 20 the query returns rows 41 to 60 of the sorted list.
        cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
        ' The page size comes from the class constant MaxPerPage, the same value handed to
        ' ShowPage, so the query and the navigation agree on 20 rows per page.
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' The DataTable is stored through the rs property, so it ends up in the connection
        ' helper's rs slot rather than in a page field.
        rs = New System.Data.DataTable()
        ' Load copies every returned row into memory, so the connection can be closed before any
        ' HTML is written.
        rs.Load(cmd.ExecuteReader())
        ' Closing here comes after the last direct database call in this method; the output loop
        ' below only reads the DataTable.
        CloseConn()
        ' The page writes its whole HTML by hand. The form posts back to this same page, and its
        ' hidden field is what makes the next request take the Del branch.
        Response.Write("<html><head><meta charset=""utf-8""><title>拍卖管理</title></head><body><h3>拍卖管理</h3>" & _
            "<form method=""post"" action=""AuctionList.aspx""><input type=""hidden"" name=""Action"" value=""Del""><table border=""1"">" & _
            "<tr><th>选择</th><th>拍卖编号</th><th>商品</th><th>起拍价</th><th>加价幅度</th><th>冻结保证金</th><th>开始时间</th><th>结束时间</th><th>状态</th><th>修改</th></tr>")
        ' One table row is written per DataTable row, in the order the select returned them.
        For Each k In rs.Rows
            ' The checkbox value is the aid, which is exactly what the Del branch splits and
            ' converts on the next post. Concatenating with an empty string first turns a DBNull
            ' product name from the LEFT JOIN into empty text before HtmlEncode. Times are
            ' formatted as year-month-day and 24-hour hour:minute. A state of 1 shows the ended
            ' label and any other value shows the ongoing label. The edit link passes the aid to
            ' another page in its query string.
            Response.Write("<tr><td><input type=""checkbox"" name=""AuctionID"" value=""" & k("aid") & """></td><td>" & Server.HtmlEncode(k("SN")) & "</td><td>" & Server.HtmlEncode("" & k("ProName")) & "</td>" & _
                "<td>" & k("StartPrice") & "</td><td>" & k("PriceStep") & "</td><td>" & k("FreezeFund") & "</td><td>" & Format(k("StartTime"), "yyyy-MM-dd HH:mm") & "</td><td>" & Format(k("EndTime"), "yyyy-MM-dd HH:mm") & "</td>" & _
                "<td>" & IIf(k("state") = 1, "已结束", "进行中") & "</td><td><a href=""HtmlShop_System_CollectProduct.aspx?aid=" & k("aid") & """>修改</a></td></tr>")
        Next
        ' ShowPage gets the file name, the total from the count query, the page size of 20, True
        ' for both display flags and the unit text. Its returned markup is appended after the
        ' form, so the navigation sits below the delete button.
        Response.Write("</table><input type=""submit"" value=""删除选中的拍卖""></form>" & ShowPage("AuctionList.aspx", totalPut, MaxPerPage, True, True, "个拍卖") & "</body></html>")
    End Sub
End Class
