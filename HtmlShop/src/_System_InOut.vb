' Lists rows of the HtmlShop_InOut table as an HTML page, filtered by member, account type and a
' remark key, twenty rows per page, with the total in and total out of every matching row.
' Page_Load makes this page the host, builds three helpers (Conn, CheckAdmin, PayType) in that
' order, then runs HtmlShop_Page_Init. Most members forward to those helpers and keep no state of
' their own, so they work only while the helpers exist. HtmlShop_Page_Init builds a WHERE clause
' from the request, and LogCommand binds the request values to each query. The connection is open
' only across the two queries, and the HTML is written afterwards from the loaded DataTables.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class _System_InOut
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Page_Load sets this to the page itself, and each helper receives it before its own
    ''' HtmlShop_InitIncludeFiles runs. It stays Nothing until Page_Load assigns it.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object
    ' 定义变量
    Public Const MaxPerPage As Integer = &H14
    ''' <summary>
    ''' Declared without As, so each of these fields is Object and takes its type from whatever is
    ''' assigned to it.
    ''' </summary>
    Public BKcolor, BTcolor, BJcolor, JScolor1, JScolor2, Lcolor
    Public HtmlShop_Action
    ''' <summary>
    ''' HtmlShop_Page_Init fills strwhere, owner, mtype, tkey, SumIn and SumOut on each request.
    ''' LogCommand reads owner, mtype and tkey again when it binds parameters, so they must be set
    ''' before any command is built.
    ''' </summary>
    Public strwhere, tkey, owner, mtype, OPowner, OPtkey, OPmtype, SumIn, SumOut, Trs, MsgOwner
    ''' <summary>
    ''' page holds the requested page number, raised to at least 1. totalPut holds the number of
    ''' matching rows, and strFileName holds the page name handed to ShowPage.
    ''' </summary>
    Public page, totalPut, strFileName, SytavexShopXML
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' The three helpers are Nothing until HtmlShop_InitIncludeFiles creates them, and again after
    ''' HtmlShop_UnloadIncludeFiles. Every pass-through member below dereferences one of them, so
    ''' calling such a member outside that window throws NullReferenceException.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public ASPX_System_PayType As _System_PayType
    ''' <summary>
    ''' Shared and read-only, so the result does not depend on any page instance or helper.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Same shape as QShopWebCode0: shared, no setter and a constant result.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Order matters here. Each helper gets HtmlShop_Host_Class_Object before its own
    ''' HtmlShop_InitIncludeFiles runs, so the host must already be set, as Page_Load does, or the
    ''' helpers receive Nothing.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' The connection helper is built first. The connection, recordset, constant and cookie
        ' properties of this page all read through it.
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = CType(HtmlShop_Host_Class_Object, Object)
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' CheckAdmin is wired the same way. Of the members shown, only ReplaceBadChar reaches it.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = CType(HtmlShop_Host_Class_Object, Object)
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ' PayType supplies StrInKind and StrOutKind, the label arrays used when each log row is
        ' rendered.
        ASPX_System_PayType = New _System_PayType
        ASPX_System_PayType.HtmlShop_Host_Class_Object = CType(HtmlShop_Host_Class_Object, Object)
        ASPX_System_PayType.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Undoes HtmlShop_InitIncludeFiles helper by helper in the same order: each helper unloads
    ''' itself, then its reference is cleared. After this call every pass-through member fails until
    ''' the helpers are built again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_PayType.HtmlShop_UnloadIncludeFiles()
        ASPX_System_PayType = Nothing
    End Sub

    ''' <summary>
    ''' Runs on each request. The steps must stay in this order because each one depends on the one
    ''' before it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 在此处放置用户代码以初始化页面
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Runs only after the helpers exist, because it opens the connection and reads StrInKind
        ' and StrOutKind through them.
        HtmlShop_Page_Init()
    End Sub

#Region "变量过渡"
    '过程体
    Public Property conn() As Object
        Get
            ' This property and the others in this region keep nothing on the page. Getter and
            ' setter both go to the same field on ASPX_System_Conn, so a value set here is the
            ' value the helper itself uses.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value As Object)
            ' CType to Object converts nothing, so the value is stored exactly as given.
            ASPX_System_Conn.conn = CType(value, Object)
        End Set
    End Property
    Public Property connstr() As Object
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.connstr = CType(value, Object)
        End Set
    End Property
    Public Property db() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.db = CType(value, Object)
        End Set
    End Property
    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init assigns DataTables through this property, so each query result is
            ' held on the connection helper. It reads Rows from it late-bound, since the property
            ' type is Object.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs = CType(value, Object)
        End Set
    End Property
    Public Property rs1() As Object
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs1 = CType(value, Object)
        End Set
    End Property
    Public Property rs2() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs2 = CType(value, Object)
        End Set
    End Property
    Public Property sql() As Object
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.sql = CType(value, Object)
        End Set
    End Property
    Public Property g_Key() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.g_Key = CType(value, Object)
        End Set
    End Property
    Public Property ProPrice() As Object
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ProPrice = CType(value, Object)
        End Set
    End Property
    Public Property IsSqlDataBase() As Object
        Get
            ' From here the getters reach one level deeper, to ASPX_System_Const under the
            ' helper's ASPX_System_Function, so that object must exist as well when these members
            ' are used.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value As Object)
            ' This setter alone passes the value on without CType. The result is the same, since a
            ' cast to Object is no conversion.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = CType(value, Object)
        End Set
    End Property
    Public Property DEF_SQLserver() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = CType(value, Object)
        End Set
    End Property
    Public Property DEF_SQLdatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = CType(value, Object)
        End Set
    End Property
    Public Property DEF_SQLusername() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = CType(value, Object)
        End Set
    End Property
    Public Property DEF_SQLpassword() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = CType(value, Object)
        End Set
    End Property
    Public Property DEF_ShopDatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = CType(value, Object)
        End Set
    End Property
    Public Property DEF_QShopWebKey() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = CType(value, Object)
        End Set
    End Property
    Public Property DEF_KeyID() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = CType(value, Object)
        End Set
    End Property
    Public Property EnableSiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = CType(value, Object)
        End Set
    End Property
    Public Property SiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = CType(value, Object)
        End Set
    End Property
    Public Property weburl() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = CType(value, Object)
        End Set
    End Property
    Public Property HomePage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = CType(value, Object)
        End Set
    End Property
    Public Property HTMLname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = CType(value, Object)
        End Set
    End Property
    Public Property TemplateON() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = CType(value, Object)
        End Set
    End Property
    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value As Object)
            ' The setter casts to Object(), so only an array can be assigned and any other value
            ' throws InvalidCastException. The getter still returns it typed as Object.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = CType(value, Object())
        End Set
    End Property
    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value As Object)
            ' Same array cast as GradeName: anything but an array fails on assignment.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = CType(value, Object())
        End Set
    End Property
    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value As Object)
            ' Same array cast as GradeName.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = CType(value, Object())
        End Set
    End Property
    Public Property Discount0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = CType(value, Object)
        End Set
    End Property
    Public Property PriceNo0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = CType(value, Object)
        End Set
    End Property
    Public Property PriceShow0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = CType(value, Object)
        End Set
    End Property
    Public Property SP() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = CType(value, Object)
        End Set
    End Property
    Public Property epaymin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = CType(value, Object)
        End Set
    End Property
    Public Property DepositOutMin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = CType(value, Object)
        End Set
    End Property
    Public Property epay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = CType(value, Object)
        End Set
    End Property
    Public Property epay_v_mid() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = CType(value, Object)
        End Set
    End Property
    Public Property alipay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = CType(value, Object)
        End Set
    End Property
    Public Property alipay_email() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = CType(value, Object)
        End Set
    End Property
    Public Property alipay_yck() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = CType(value, Object)
        End Set
    End Property
    Public Property alipay_partner() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = CType(value, Object)
        End Set
    End Property
    Public Property HDFKcity() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = CType(value, Object)
        End Set
    End Property
    Public Property HDFKcityAll() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = CType(value, Object)
        End Set
    End Property
    Public Property lookpage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = CType(value, Object)
        End Set
    End Property
    Public Property looknewspage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = CType(value, Object)
        End Set
    End Property
    Public Property PnoNews() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = CType(value, Object)
        End Set
    End Property
    Public Property ClassSeoFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = CType(value, Object)
        End Set
    End Property
    Public Property ProductFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = CType(value, Object)
        End Set
    End Property
    Public Property NewFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = CType(value, Object)
        End Set
    End Property
    Public Property OtherHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = CType(value, Object)
        End Set
    End Property
    Public Property NewProHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = CType(value, Object)
        End Set
    End Property
    Public Property ClassSeoISPY() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = CType(value, Object)
        End Set
    End Property
    Public Property ClassSeoOK() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = CType(value, Object)
        End Set
    End Property
    Public Property LookPic() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = CType(value, Object)
        End Set
    End Property
    Public Property LookPicture() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = CType(value, Object)
        End Set
    End Property
    Public Property OtherPicw() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = CType(value, Object)
        End Set
    End Property
    Public Property OtherPich() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = CType(value, Object)
        End Set
    End Property
    Public Property MyHost() As Object
        Get
            ' These cookie and session settings come from ASPX_System_SetCookies on the connection
            ' helper, not from ASPX_System_Const.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = CType(value, Object)
        End Set
    End Property
    Public Property DEF_shopCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_CartCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_shopsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = CType(value, Object)
        End Set
    End Property
    Public Property DEF_CommendCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_HitCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_POPerCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_BrowseCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = CType(value, Object)
        End Set
    End Property
    Public Property servName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = CType(value, Object)
        End Set
    End Property
    Public Property Csbefore() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = CType(value, Object)
        End Set
    End Property
    Public Property DEF_AdminCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = CType(value, Object)
        End Set
    End Property
    Public Property DEF_Adminsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = CType(value, Object)
        End Set
    End Property
    Public Property DEF_Adminrank() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = CType(value, Object)
        End Set
    End Property
    Public Property DEF_tempCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = CType(value, Object)
        End Set
    End Property
#End Region

#Region "过程方法过渡"
    '过程方法
    Public Sub OpenConn()
        ' OpenConn and CloseConn bracket all database work. LogCommand builds its commands on
        ' conn, so those commands must be created and read between these two calls.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' In HtmlShop_Page_Init this runs before any HTML is written. After it, only the
        ' DataTables already loaded are used.
        ASPX_System_Conn.CloseConn()
    End Sub
    Public Function CheckSytavexHtmlShop() As Object
        ' The functions in this region forward to ASPX_System_Function or objects under it and
        ' return the result unchanged. The page adds no checks of its own.
        Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    Public Function Checkfile(ByRef Filepath As Object) As Object
        ' Parameters are ByRef and passed on as they are. A change the callee makes reaches the
        ' caller's variable only if the callee's parameter is ByRef too.
        Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl As Object, ByRef Charset As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile As Object, ByRef text As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Function opFileExist(ByRef strFilePathName As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body As Object, ByRef Cset As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL As Object, ByRef strTargetPathFile As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Function ShowPageNav(ByRef pages As Object, ByRef page As Object, ByRef pno As Object, ByRef total As Object, ByRef strlink As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum As Object, ByRef intPerPageNum As Object, ByRef intCurrentPage As Object, ByRef strLink As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname As Object, ByRef intSelectedID As Object, ByRef strDispID0 As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname As Object, ByRef intSelectedID As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum() As Object
        Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle As Object, ByRef strMsg As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename As Object, ByRef totalnumber As Object, ByRef MaxPerPage As Object, ByRef ShowTotal As Object, ByRef ShowAllPages As Object, ByRef strUnit As Object) As Object
        ' HtmlShop_Page_Init calls this with strFileName, totalPut and the page-size constant. The
        ' parameter named MaxPerPage hides the class constant inside this wrapper only, and the
        ' forwarded value is the argument.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body As Object, ByRef File_Name As Object, ByRef Cset As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    Public Function SafeRequest(ByRef ParaName As Object, ByRef ParaType As Object) As Object
        ' From here the target is ASPX_System_FunctionGlobal, one more object under
        ' ASPX_System_Function, so that object must exist as well.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Function strGetDate(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal As Object, ByRef intNum As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial() As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Function EnSunCode(ByRef strCryptThis As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str As Object, ByRef strlen As Object, ByRef strend As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName As Object, ByRef StrLimit As Object, ByRef FieldName As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL As Object, ByRef strWebPath As Object, ByRef intID As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL As Object, ByRef strWebPath As Object, ByRef intID As Object, ByRef ClassSeo As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX As Object, ByRef str1D As Object, ByRef intX As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Function GetStr2D(ByRef strGX As Object, ByRef strGY As Object, ByRef str2D As Object, ByRef intX As Object, ByRef intY As Object) As Object
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    Public Function GetAuctionRec(ByRef intAid As Object, ByRef intNum As Object) As Object
        ' This wrapper goes to ASPX_System_FunctionSystem instead of FunctionGlobal.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    Public Function ReplaceBadChar(ByRef strChar As Object) As Object
        ' The only wrapper that forwards to the CheckAdmin helper rather than the connection
        ' helper.
        Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    Public Property StrInKind() As Object
        Get
            ' These label arrays are indexed by a log row's kind column. HtmlShop_Page_Init picks
            ' StrInKind or StrOutKind for each row.
            Return ASPX_System_PayType.StrInKind
        End Get
        Set(ByVal value As Object)
            ' Same Object() cast as GradeName: assigning anything but an array throws
            ' InvalidCastException.
            ASPX_System_PayType.StrInKind = CType(value, Object())
        End Set
    End Property
    Public Property StrOutKind() As Object
        Get
            Return ASPX_System_PayType.StrOutKind
        End Get
        Set(ByVal value As Object)
            ASPX_System_PayType.StrOutKind = CType(value, Object())
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The account log, filtered by owner (the member), mtype (0 deposit, 1 score, 2 points) and a
    ''' key in the remark, with paging and the sums in and out of all the rows found.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' k walks the result rows and names holds the three account labels. Both are Object, since
        ' they are declared without As.
        Dim k, names
        ' Handed to ShowPage at the end, together with totalPut and the page size.
        strFileName = "_System_InOut.aspx"
        ' Request looks in the query string and the form. An absent owner gives an empty string
        ' after Trim, and a non-empty owner must match exactly, since the clause uses equality.
        owner = Trim(Request("owner"))
        ' mtype is not trimmed. Concatenating with an empty string turns a missing value into an
        ' empty string, which fails IsNumeric below and so leaves the account filter off.
        mtype = "" & Request("mtype")
        ' Trimmed, so a key made only of spaces counts as empty and adds no LIKE clause.
        tkey = Trim(Request("tkey"))
        ' WHERE 1=1 lets every optional filter start with AND. For example, owner "tom", mtype "1"
        ' and an empty tkey give " WHERE 1=1 AND owner=@owner AND mtype=@mtype". Only placeholders
        ' go into the text; the values are bound in LogCommand.
        strwhere = " WHERE 1=1" & IIf(owner <> "", " AND owner=@owner", "") & IIf(IsNumeric(mtype), " AND mtype=@mtype", "") & IIf(tkey <> "", " AND remark LIKE @key", "")
        page = Request("page")
        ' Anything non-numeric, including a missing page value, falls back to 1.
        If Not IsNumeric(page) Then page = 1
        ' IsNumeric has already passed, so this comparison is numeric: a request for page 0 or -3
        ' shows page 1.
        If page < 1 Then page = 1
        ' Both results are read fully into DataTables, so the rendering after CloseConn needs no
        ' open connection.
        OpenConn()
        rs = New System.Data.DataTable()
        ' An aggregate with no GROUP BY returns exactly one row even when nothing matches, so
        ' Rows(0) always exists. IFNULL turns the NULL that SUM gives over zero rows into 0, and
        ' the sums cover every matching row, not just the current page.
        rs.Load(LogCommand("SELECT COUNT(*) AS n, IFNULL(SUM(InAmount), 0) AS SumIn, IFNULL(SUM(OutAmount), 0) AS SumOut FROM HtmlShop_InOut" & strwhere).ExecuteReader())
        ' With no matches, totalPut is 0 and both sums are 0.
        totalPut = rs.Rows(0)("n")
        SumIn = rs.Rows(0)("SumIn")
        SumOut = rs.Rows(0)("SumOut")
        ' A fresh DataTable replaces the aggregate result, so from here rs holds only the rows of
        ' the current page.
        rs = New System.Data.DataTable()
        ' Rows come newest id first, and LIMIT takes the offset and then the count, both bound in
        ' LogCommand. A page past the last one returns no rows: the table is empty while the
        ' totals and the row count still show.
        rs.Load(LogCommand("SELECT * FROM HtmlShop_InOut" & strwhere & " ORDER BY id DESC LIMIT @skip, @take").ExecuteReader())
        CloseConn()
        ' Indexed by a row's mtype, so 0, 1 and 2 map to these three names, in the same order as
        ' the options of the select in the form.
        names = Split("预存款|积分|点数", "|")
        ' The form submits back to this page by GET with no page field, so a new search starts at
        ' page 1. The current owner and tkey are HTML-encoded into their inputs, and the select
        ' marks the option equal to mtype; an empty mtype leaves the first option selected.
        Response.Write("<html><head><meta charset=""utf-8""><title>账户明细</title></head><body><h3>账户明细</h3><form method=""get"" action=""_System_InOut.aspx"">会员 <input name=""owner"" value=""" & Server.HtmlEncode(owner) & """> " & _
            "<select name=""mtype""><option value="""">全部账户</option><option value=""0""" & IIf(mtype = "0", " selected", "") & ">预存款</option><option value=""1""" & IIf(mtype = "1", " selected", "") & ">积分</option><option value=""2""" & IIf(mtype = "2", " selected", "") & ">点数</option></select> " & _
            "说明 <input name=""tkey"" value=""" & Server.HtmlEncode(tkey) & """> <input type=""submit"" value=""查询""></form>" & _
            "<table border=""1""><tr><th>时间</th><th>会员</th><th>账户</th><th>收入</th><th>支出</th><th>类型</th><th>说明</th></tr>")
        For Each k In rs.Rows
            ' The kind label comes from StrInKind when InAmount is above 0 and from StrOutKind
            ' otherwise, indexed by kind. For example, a row with InAmount 0 and kind 2 shows
            ' StrOutKind(2). IIf reads both arrays before choosing. owner and remark are
            ' HTML-encoded; the date and amounts are written as they are.
            Response.Write("<tr><td>" & k("AddTime").ToString() & "</td><td>" & Server.HtmlEncode(k("owner")) & "</td><td>" & names(k("mtype")) & "</td><td>" & k("InAmount") & "</td><td>" & k("OutAmount") & "</td><td>" & IIf(k("InAmount") > 0, StrInKind, StrOutKind)(k("kind")) & "</td><td>" & Server.HtmlEncode(k("remark")) & "</td></tr>")
        Next
        ' SumIn and SumOut come from the aggregate query, so they total the whole filtered set.
        ' ShowPage's output follows the totals and gets the same totalPut and page size that the
        ' LIMIT used.
        Response.Write("</table><p>合计：收入 <b>" & SumIn & "</b> 支出 <b>" & SumOut & "</b></p>" & ShowPage(strFileName, totalPut, MaxPerPage, True, True, "条") & "</body></html>")
    End Sub

    ''' <summary>
    ''' strSql with the values of the filters and of the page.
    ''' </summary>
    Function LogCommand(strSql)
        ' Builds a MySqlConnector command for strSql on the current conn and binds all five
        ' values, so one helper serves both queries. The count query uses only the filter
        ' placeholders, while the page query also uses @skip and @take. conn must already be
        ' opened by OpenConn.
        Dim cmd
        cmd = New MySqlConnector.MySqlCommand(CStr(strSql), conn)
        ' The filter values are bound on every call, whichever placeholders strwhere holds for
        ' this request.
        cmd.Parameters.AddWithValue("@owner", owner)
        cmd.Parameters.AddWithValue("@mtype", mtype)
        ' Wildcards on both sides let the key match anywhere in remark: tkey "refund" binds
        ' "%refund%".
        cmd.Parameters.AddWithValue("@key", "%" & tkey & "%")
        ' Offset of the first row. Page 3 with MaxPerPage &H14, which is 20, gives (3 - 1) * 20 =
        ' 40, so rows 41 to 60 of the ordered result are returned.
        cmd.Parameters.AddWithValue("@skip", (CLng(page) - 1) * MaxPerPage)
        ' The same constant as the offset step, so each page holds at most 20 rows and pages do
        ' not overlap.
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' The command is returned unexecuted. The caller runs ExecuteReader and loads the rows
        ' into a DataTable.
        LogCommand = cmd
    End Function
End Class
