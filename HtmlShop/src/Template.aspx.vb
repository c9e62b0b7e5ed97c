Imports System.Web
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class _System_Template
    Inherits Page
#Region "QShopWebCode"
    ''' <summary>
    ''' Shared, so it can be read without a page instance and without calling
    ''' HtmlShop_InitIncludeFiles first. A new string is built on each read.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0
        Get
            ' The value ends in vbCrLf, so appending QShopWebCode0 and QShopWebCode1 gives one
            ' entry per line.
            Return "AUTHOR=Sample Author""" & vbCrLf
        End Get
    End Property
    ''' <summary>
    ''' Declared without an As clause, so callers receive the value typed as Object and need a
    ''' conversion or late binding to use it as a String.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1
        Get
            ' The doubled quote inside the literal is an escaped quote character, so the returned
            ' text ends with one quote followed by vbCrLf. Appended after QShopWebCode0, this
            ' gives two lines that each end in a quote.
            Return "AUTHORURL=http://www.shop.example/""" & vbCrLf
        End Get
    End Property
#End Region
#Region "Public Property"
    ''' <summary>
    ''' Set to this page in Page_Load, then copied into each helper before that helper initialises
    ''' itself. It is declared without a type, so it is Object.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' These page-level fields are untyped, so each starts as Nothing and can hold a value of any
    ''' type.
    ''' </summary>
    Public TemplateID, TemplateName, isOnline, onStyleID, HtmlShop_Action, tempA, tempMsg, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Created in HtmlShop_InitIncludeFiles and set back to Nothing in HtmlShop_UnloadIncludeFiles.
    ''' Every forwarding member below goes through it, so those members work only between the two
    ''' calls.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Kept separate from ASPX_System_Conn. In this file only ReplaceBadChar goes through it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin


#End Region
#Region "New Object Include Files"
    ''' <summary>
    ''' The helpers are built in a fixed order, ASPX_System_Conn first and then
    ''' ASPX_System_CheckAdmin. Calling this twice replaces both objects without unloading the
    ''' earlier ones.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' The settings, cookie names and shared functions exposed below are all reached through
        ' this object.
        ASPX_System_Conn = New _System_Conn()
        ' The host must be assigned before the helper's own HtmlShop_InitIncludeFiles runs, so
        ' that call already sees the page. Swapping these two lines would hand the helper whatever
        ' HtmlShop_Host_Class_Object held before.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' If the helper's own initialisation throws, the exception leaves this method before
        ' ASPX_System_CheckAdmin is created. On a first load that field then stays Nothing while
        ' ASPX_System_Conn is already set.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' Receives the same host object as ASPX_System_Conn, so both helpers refer back to this
        ' one page.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ' The host reference goes in before initialisation, as for the first helper.
        ' ASPX_System_Conn is fully initialised by now, so the page's forwarding members already
        ' reach a ready object while this helper initialises.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' This is the last step. When HtmlShop_InitIncludeFiles returns normally, both helpers are
        ' built and initialised, which Page_Load relies on before it calls HtmlShop_Page_Init.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Each helper is unloaded before its reference is dropped. Calling this before
    ''' HtmlShop_InitIncludeFiles, or calling it twice, throws NullReferenceException because the
    ''' fields are already Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' The first helper is unloaded first. If its HtmlShop_UnloadIncludeFiles throws, the
        ' method stops here: both fields keep their objects and ASPX_System_CheckAdmin is never
        ' unloaded.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Cleared only after its unload call has returned. From here on, every forwarding member
        ' except ReplaceBadChar throws NullReferenceException.
        ASPX_System_Conn = Nothing
        ' ReplaceBadChar keeps working up to this point, because it goes through
        ' ASPX_System_CheckAdmin rather than ASPX_System_Conn.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' Runs on every request to the page, postbacks included.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must come first, because HtmlShop_InitIncludeFiles copies this field into the helpers
        ' and it is Nothing until here.
        HtmlShop_Host_Class_Object = Me
        ' Until this call returns, both helper fields are Nothing and every forwarding member
        ' throws NullReferenceException.
        Call HtmlShop_InitIncludeFiles()
        ' Runs after the helpers exist, so the page's forwarding members can be used inside it.
        Call HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' From here on, no property keeps a value of its own. Reads and writes go straight to the
    ''' object behind ASPX_System_Conn, so a value set here is what every other holder of that
    ''' object sees, and the reverse. The properties are declared without a type, so callers get
    ''' back Object.
    ''' </summary>
    Public Property conn
        Get
            ' Returns the helper's connection object as Object. HtmlShop_Page_Init passes it to
            ' MySqlConnector.MySqlCommand and executes commands on it right after OpenConn, so at
            ' that moment it has to be an open MySqlConnection.
            conn = ASPX_System_Conn.conn
        End Get
        Set(value)
            ' Only the reference on the helper is replaced. This setter neither closes the
            ' connection it replaces nor opens the new one.
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' A pure pass-through, like conn. This page's own code never reads or writes connstr or db.
    ''' </summary>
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
    ''' rs, rs1 and rs2 are single slots on ASPX_System_Conn. Assigning one replaces the recordset
    ''' for all code that reads the same slot.
    ''' </summary>
    Public Property rs
        Get
            ' HtmlShop_Page_Init writes through the setter below and then reads rs.Rows through
            ' this getter. Each read fetches the slot from ASPX_System_Conn again, not from a copy
            ' kept on the page.
            rs = ASPX_System_Conn.rs
        End Get
        Set(value)
            ' HtmlShop_Page_Init stores a System.Data.DataTable here, so after that method runs
            ' the shared rs slot holds that table until something else replaces it.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    ''' <summary>
    ''' rs1 and rs2 are forwarded the same way as rs but are not used anywhere in this page's own
    ''' code.
    ''' </summary>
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
    Public Property sql
        Get
            ' HtmlShop_Page_Init hands its SQL text straight to MySqlCommand objects, so that
            ' method leaves this slot unchanged.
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
    ''' The settings below pass through ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. The
    ''' chain is walked again on each access, so every object along it must be set at that moment.
    ''' </summary>
    Public Property IsSqlDataBase
        Get
            ' Each read dereferences ASPX_System_Conn, then ASPX_System_Function, then
            ' ASPX_System_Const. A Nothing at any step raises NullReferenceException instead of
            ' returning Nothing.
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
    ''' <summary>
    ''' Exposed as a public member of the page. A write changes the value on ASPX_System_Const
    ''' itself, not a copy held by the page.
    ''' </summary>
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
    Public Property DEF_QShopWebKey
        Get
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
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
    ''' <summary>
    ''' HtmlShop_Page_Init rewrites the TemplateON line of HtmlShop.config but never assigns this
    ''' property. During that request, a read here still gives whatever ASPX_System_Const held
    ''' before the switch.
    ''' </summary>
    Public Property TemplateON
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(value)
            ' A write here changes only the value held on ASPX_System_Const in memory; nothing in
            ' this setter touches HtmlShop.config.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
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
    ''' The payment settings are read-write like the rest. A write here lands on ASPX_System_Const
    ''' and is seen by all code that reads that object afterwards.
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
    ''' Cookie and session names come from ASPX_System_SetCookies, a different object from the one
    ''' that holds the settings above.
    ''' </summary>
    Public Property MyHost
        Get
            ' These cookie members go two levels deep, through ASPX_System_Conn and
            ' ASPX_System_SetCookies only. Unlike the settings above, they do not need
            ' ASPX_System_Function to be set.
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
    ''' The admin cookie, session and rank names live on the same ASPX_System_SetCookies object as
    ''' the storefront names above, so one object supplies both sets.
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

#End Region
#Region "ASPX_System_Function"
    ''' <summary>
    ''' Each member below passes its arguments on unchanged and returns the helper's result. The
    ''' parameters are ByRef, so whether a helper can change the caller's variable depends on how
    ''' that helper declares its own parameter. A literal or expression argument is passed as a
    ''' temporary and is never changed.
    ''' </summary>
    Public Sub OpenConn()
        ' OpenConn and CloseConn go to ASPX_System_Conn directly rather than through
        ' ASPX_System_Function. HtmlShop_Page_Init calls OpenConn before it builds any command on
        ' conn.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this on two paths. One is before MessageError when no template
        ' name is found; the other is after the listing query has been read into a DataTable.
        ASPX_System_Conn.CloseConn()
    End Sub
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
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
    ''' ShowPageNav and ShowPageNav1 take different argument lists and forward to separate helpers;
    ''' they are not overloads.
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
        ' HtmlShop_Page_Init calls this with its template-not-found message, after it has already
        ' closed the connection.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
#End Region
#Region "ASPX_System_FunctionGlobal"
    ''' <summary>
    ''' These forward to ASPX_System_FunctionGlobal, one level below ASPX_System_Function, so that
    ''' object must be set as well as ASPX_System_Conn.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init reads Request.Form directly and does not call SafeRequest. There the
        ' posted TemplateID is checked with IsNumeric and converted with CLng instead.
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
    ''' Forwarded to its own helper. This page does not pair it with DeSytavexKeyCode.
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
        ' As HtmlShop_Page_Init uses it, TabName is a table name and StrLimit carries a complete
        ' WHERE clause, keyword included. FieldName is the single column whose value comes back.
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
    ''' Sits in this region but forwards to ASPX_System_FunctionSystem, not to
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' The only member routed through ASPX_System_CheckAdmin. It fails if that helper is not
    ''' initialised, even when ASPX_System_Conn is.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
#End Region
    ''' <summary>
    ''' The templates (HtmlShop_Template; each one's files are in the folder Template/TemplateName of
    ''' the web root). Action Online makes the posted TemplateID the one in use: its isOnline is 1,
    ''' the others' 0, and TemplateON in HtmlShop.config names it.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' k first indexes the config lines and later holds each DataRow of the listing. cmd is
        ' reused for the UPDATE and then the SELECT. Both are untyped, so calls on them are
        ' late-bound.
        Dim k, cmd
        ' Opened on every request, because the listing query below always runs, whether or not a
        ' template is being switched.
        OpenConn()
        ' Only the form body is read, so a TemplateID in the query string, like the one in the
        ' export links, has no effect here. A missing field leaves TemplateID as Nothing.
        TemplateID = Request.Form("TemplateID")
        ' Both conditions must hold. A missing Action field gives Nothing, which does not equal
        ' "Online". IsNumeric accepts more than whole numbers, and CLng later rounds them with
        ' banker's rounding: "2.5" becomes 2 and "3.5" becomes 4. A value beyond the Long range
        ' passes IsNumeric but makes CLng throw OverflowException.
        If Request.Form("Action") = "Online" And IsNumeric(TemplateID) Then
            ' The value joined into the WHERE text is the Long produced by CLng, so the clause is
            ' "WHERE TemplateID=" followed by that number's digits, for example "WHERE
            ' TemplateID=2" for a posted "2".
            TemplateName = GetTabField("HtmlShop_Template", "WHERE TemplateID=" & CLng(TemplateID), "TemplateName")
            ' The result is compared as Object, so a Nothing from GetTabField also counts as equal
            ' to "" and takes this branch. CloseConn runs first, so the connection is already
            ' closed when MessageError is called.
            If TemplateName = "" Then CloseConn() : MessageError("模板不存在。")
            ' One statement updates every row. With rows 1, 2 and 3 and @id set to 2, isOnline
            ' becomes 0, 1, 0. There is no WHERE clause, so if no row has that ID, all rows become
            ' 0. IF(condition, a, b) is MySQL syntax.
            cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Template SET isOnline=IF(TemplateID=@id, 1, 0)", conn)
            ' CLng is applied again, so the parameter is a Long and goes to MySQL as a 64-bit
            ' integer. The same rounding as in the name lookup applies, so both statements use the
            ' same ID.
            cmd.Parameters.AddWithValue("@id", CLng(TemplateID))
            ' The affected-row count is not checked; the config file is rewritten next whatever
            ' the count is.
            cmd.ExecuteNonQuery()
            ' ReadAllLines splits on CR, LF or CRLF and drops the separators, and a leading UTF-8
            ' byte order mark does not end up in the first line. If reading or the later write
            ' throws, the UPDATE has already run and the exception leaves the method before
            ' CloseConn.
            tempA = System.IO.File.ReadAllLines(Server.MapPath("~/HtmlShop.config"), System.Text.Encoding.UTF8)
            ' For an empty file, ReadAllLines returns an empty array, UBound gives -1 and the loop
            ' body never runs. The file is still rewritten below, as a single line break.
            For k = 0 To UBound(tempA)
                ' The test compares the first 11 characters, the exact length of "TemplateON=".
                ' Under the default binary comparison it is case-sensitive, so "templateon=" or a
                ' line with leading spaces is left unchanged. Every matching line is replaced; if
                ' none matches, no line is added.
                If Left(tempA(k), 11) = "TemplateON=" Then tempA(k) = "TemplateON=" & TemplateName
            Next
            ' Lines are joined with LF only and a final LF is added, so a CRLF file comes back
            ' with LF endings. UTF8Encoding(False) writes no byte order mark. Example: lines "A",
            ' "TemplateON=old", "B" with TemplateName "new" are saved as A, TemplateON=new, B,
            ' each ended by LF.
            System.IO.File.WriteAllText(Server.MapPath("~/HtmlShop.config"), Join(tempA, vbLf) & vbLf, New System.Text.UTF8Encoding(False))
            ' The name is HTML-encoded before it goes into the message, so characters such as < or
            ' & in a template name appear as text. tempMsg is set only on this path.
            tempMsg = "<p class=""msg"">已启用模板 " & Server.HtmlEncode(TemplateName) & "。</p>"
        End If
        ' Runs after any UPDATE on the same connection, so the listing already shows the new
        ' isOnline values. Rows come back in ascending TemplateID order.
        cmd = New MySqlConnector.MySqlCommand("SELECT TemplateID, TemplateName, isOnline FROM HtmlShop_Template ORDER BY TemplateID", conn)
        ' This assignment goes through the rs property, so the DataTable lands in the shared slot
        ' on ASPX_System_Conn. The loop below reads it back through the same property.
        rs = New System.Data.DataTable()
        ' DataTable.Load pulls every row from the reader here, so all rows are in memory before
        ' CloseConn and the loop below runs without the connection.
        rs.Load(cmd.ExecuteReader())
        CloseConn()
        ' When no template was switched, tempMsg is still Nothing and the & operator turns it into
        ' an empty string, so the output goes straight from the heading to the table.
        Response.Write("<html><head><meta charset=""utf-8""><title>模板管理</title></head><body><h3>模板管理</h3>" & tempMsg & "<table border=""1""><tr><th>模板</th><th>状态</th><th>导出</th></tr>")
        ' k now holds each DataRow in turn. Because k is untyped, k("...") is a late-bound call to
        ' the row's indexer by column name.
        For Each k In rs.Rows
            ' Template names are HTML-encoded before output, the same as in the success message.
            Response.Write("<tr><td>" & Server.HtmlEncode(k("TemplateName")) & "</td><td>")
            ' isOnline is compared as Object with the literal 1. A numeric 1 shows the in-use
            ' label; 0, any other number, or a non-numeric value shows the enable form. After an
            ' Online post, only the chosen row holds 1.
            If k("isOnline") = 1 Then
                Response.Write("使用中")
            Else
                ' The form posts back to this page with exactly the two fields the Online branch
                ' checks: Action=Online and this row's TemplateID. Submitting it runs the update,
                ' the config rewrite and the listing again.
                Response.Write("<form method=""post"" action=""Template.aspx""><input type=""hidden"" name=""Action"" value=""Online""><input type=""hidden"" name=""TemplateID"" value=""" & k("TemplateID") & """><input type=""submit"" value=""启用""></form>")
            End If
            ' The export link passes the ID in the query string to Sample.aspx, a different page.
            ' This page itself reads TemplateID only from the form.
            Response.Write("</td><td><a href=""Sample.aspx?TemplateID=" & k("TemplateID") & """>导出</a></td></tr>")
        Next
        ' Closes the table and the document after the last row. With an empty table, the page
        ' shows only the header row and this import link.
        Response.Write("</table><p><a href=""System_TemplateIN.aspx"">导入模板</a></p></body></html>")
    End Sub
End Class
