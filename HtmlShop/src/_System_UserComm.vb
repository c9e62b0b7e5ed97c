' Renders an HTML report of the members whose Recommender is the member named by the UserID
' request value. For each one it shows the registration time, the count and sum of their orders in
' state 4, and their points, followed by a totals row. Page_Load makes the page its own host
' object, builds the included _System_Conn and _System_CheckAdmin objects through
' HtmlShop_InitIncludeFiles, and then runs HtmlShop_Page_Init, which does all the work. Apart from
' two shared properties that return empty strings, every property reads and writes a field on
' ASPX_System_Conn or on an object reached through it. Every function passes its arguments to a
' same-named method there, except ReplaceBadChar, which goes to ASPX_System_CheckAdmin. These
' forwards dereference the included objects, so they work only after HtmlShop_InitIncludeFiles and
' before HtmlShop_UnloadIncludeFiles.
Imports System.Web
Imports HtmlShopFun
Imports System.Web.UI
Imports System.Web.Script
Imports HtmlShopPageUtility

Partial Public Class _System_UserComm
Inherits System.Web.UI.Page

    ''' <summary>
    ''' Set to the page itself in Page_Load and copied onto each included object's
    ''' HtmlShop_Host_Class_Object in HtmlShop_InitIncludeFiles, so it has to be assigned before
    ''' that method runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Holds the raw UserID request value. HtmlShop_Page_Init replaces it with 0 when it is not
    ''' numeric and otherwise keeps the request text, converting it with CLng only where it goes
    ''' into SQL.
    ''' </summary>
    Public UserID
    Public strUserName
    Public see
    Public cname
    ''' <summary>
    ''' Running total of the PayAll column over the listed members; it is reset to 0 before the row
    ''' loop and written into the totals row.
    ''' </summary>
    Public tbuy
    ''' <summary>
    ''' Running total of the Point column, reset and written out in the same way as tbuy.
    ''' </summary>
    Public tpoint
    Public PayAll
    Public FromURL
    Public temp
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Created fresh in HtmlShop_InitIncludeFiles. Every forwarding property, OpenConn, CloseConn
    ''' and every forwarding function except ReplaceBadChar dereference it, so it must not be
    ''' Nothing when they run.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Created alongside ASPX_System_Conn; within this page only ReplaceBadChar calls into it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Builds both included objects in the same three steps: create the object, hand over the host
    ''' object, then run the object's own HtmlShop_InitIncludeFiles. The host object is assigned
    ''' before each inner init call so that the inner call already finds it set. Calling this again
    ''' replaces both fields with new instances.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn()
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Reverses the init. Each included object first gets its own unload call, and then its field
    ''' is cleared. After this, or before the init has run, any forwarding member on this page
    ''' throws NullReferenceException because it dereferences a Nothing field.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' The order matters. The host object is set first because HtmlShop_InitIncludeFiles copies it,
    ''' and the included objects must exist before HtmlShop_Page_Init calls OpenConn, GetTabField
    ''' and the other forwards.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        Me.HtmlShop_InitIncludeFiles()
        Me.HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Shared, so it is read without a page instance and without touching the included objects; it
    ''' returns an empty string typed as Object.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Behaves the same as QShopWebCode0.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init passes this value to its MySqlCommand, between its OpenConn and CloseConn
    ''' calls.
    ''' </summary>
    Public Property conn() As Object
        Get
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.conn = value
        End Set
    End Property

    Public Property connstr() As Object
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.connstr = value
        End Set
    End Property

    Public Property db() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.db = value
        End Set
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init assigns its DataTable here, so the query result is stored in
    ''' ASPX_System_Conn's rs field rather than on the page, and later readers of rs see that table.
    ''' </summary>
    Public Property rs() As Object
        Get
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs = value
        End Set
    End Property

    Public Property rs1() As Object
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property

    Public Property rs2() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property

    Public Property sql() As Object
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.sql = value
        End Set
    End Property

    Public Property g_Key() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property

    Public Property ProPrice() As Object
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property

    ''' <summary>
    ''' From here the properties reach two levels in, through ASPX_System_Function to
    ''' ASPX_System_Const. A set goes to that object, so a later read through the same chain returns
    ''' the new value.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property

    Public Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property

    Public Property DEF_SQLdatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property

    Public Property DEF_SQLpassword() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property

    Public Property DEF_ShopDatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property

    Public Property DEF_QShopWebKey() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property

    Public Property DEF_KeyID() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property

    Public Property EnableSiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property

    Public Property SiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property

    Public Property weburl() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property

    Public Property HomePage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property

    Public Property HTMLname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property

    Public Property TemplateON() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property

    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property

    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property

    Public Property Discount0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property

    Public Property PriceNo0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property

    Public Property PriceShow0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init writes SP directly before every amount, both in each member row and in
    ''' the totals row.
    ''' </summary>
    Public Property SP() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property

    Public Property epaymin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property

    Public Property DepositOutMin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property

    Public Property epay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property

    Public Property epay_v_mid() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property

    Public Property alipay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property

    Public Property alipay_email() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property

    Public Property alipay_yck() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property

    Public Property alipay_partner() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property

    Public Property HDFKcity() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property

    Public Property HDFKcityAll() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property

    Public Property lookpage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property

    Public Property looknewspage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property

    Public Property PnoNews() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property

    Public Property ClassSeoFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property

    Public Property ProductFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property

    Public Property NewFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property

    Public Property OtherHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property

    Public Property NewProHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property

    Public Property ClassSeoISPY() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property

    Public Property ClassSeoOK() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property

    Public Property LookPic() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property

    Public Property LookPicture() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property

    Public Property OtherPicw() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property

    ''' <summary>
    ''' These cookie and session properties go through ASPX_System_SetCookies on the connection
    ''' object instead of the constants object, with the same read and write forwarding.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property

    Public Property DEF_shopCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property

    Public Property DEF_HitCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property

    Public Property servName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property

    Public Property Csbefore() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property

    Public Property DEF_AdminCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property

    Public Property DEF_tempCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init calls this before the name lookup and the recommended-member query, which
    ''' both need the connection.
    ''' </summary>
    Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub

    ''' <summary>
    ''' HtmlShop_Page_Init calls this once the DataTable is loaded, and also just before
    ''' MessageError when no member matches UserID.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' From here each function returns the inner result through VB's assign-to-the-function-name
    ''' form. Because nothing is typed, each returns Object and its parameters are Object.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop= ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    Public Function Checkfile(byRef Filepath)
        Checkfile= ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    Public Function ReadText(byRef Fileurl,byRef Charset)
        ReadText= ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
    End Function

    Public Function getEnglish(byRef HtmlShop_Str)
        getEnglish= ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    Public Function pinyin(byRef chinese)
        pinyin= ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    Public Function ReplaceConstChar(byRef strChar)
        ReplaceConstChar= ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Public Function getFileContents(byRef strIncludeFile)
        getFileContents= ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    Public Function setFileContents(byRef strIncludeFile,byRef text)
        setFileContents= ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
    End Function

    Public Function opFileExist(byRef strFilePathName)
        opFileExist= ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    Public Function opPathExist(byRef strFilePath)
        opPathExist= ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    Public Function CreateTxtFile(byRef strFilePathName)
        CreateTxtFile= ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    Public Function CreateDIR(byRef LocalPath)
        CreateDIR= ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    Public Function getHTTPPage(byRef Path)
        getHTTPPage= ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Public Function GetBody(byRef url)
        GetBody= ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Public Function BytesToBstr(byRef body,byRef Cset)
        BytesToBstr= ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
    End Function

    Public Function URLtoHTML(byRef strPageURL,byRef strTargetPathFile)
        URLtoHTML= ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
    End Function

    Public Function ShowPageNav(byRef pages,byRef page,byRef pno,byRef total,byRef strlink)
        ShowPageNav= ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
    End Function

    Public Function ShowPageNav1(byRef intTotalNum,byRef intPerPageNum,byRef intCurrentPage,byRef strLink)
        ShowPageNav1= ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
    End Function

    Public Function SelectProClass(byRef strSname,byRef intSelectedID,byRef strDispID0)
        SelectProClass= ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
    End Function

    Public Function BatchSelectProClass(byRef strSname,byRef intSelectedID)
        BatchSelectProClass= ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
    End Function

    Public Function UpdateClassProNum()
        UpdateClassProNum= ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Public Function ShowActionMsg(byRef strMsgTitle,byRef strMsg)
        ShowActionMsg= ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
    End Function

    Public Function AutoConfirm(byRef intDays)
        AutoConfirm= ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    Public Function ShowPage(byRef sfilename,byRef totalnumber,byRef MaxPerPage,byRef ShowTotal,byRef ShowAllPages,byRef strUnit)
        ShowPage= ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
    End Function

    Public Function JoinChar(byRef strUrl)
        JoinChar= ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Public Function Savefile(byRef File_Body,byRef File_Name,byRef Cset)
        Savefile= ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this when UserID yields no username.
    ''' </summary>
    Public Function MessageError(byRef ErrorContent)
        MessageError= ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From here the calls go one level deeper, to ASPX_System_FunctionGlobal under
    ''' ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(byRef ParaName,byRef ParaType)
        SafeRequest= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
    End Function

    Public Function FormatSQL(byRef strChar)
        FormatSQL= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Public Function disHTMLEncode2(byRef fString)
        disHTMLEncode2= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Public Function HTMLEncode2(byRef fString)
        HTMLEncode2= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Public Function dvHTMLEncode(byRef fString)
        dvHTMLEncode= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    Public Function strGetTime(byRef dDate)
        strGetTime= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Public Function strGetDate(byRef dDate)
        strGetDate= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Public Function GetDateNum(byRef dDate)
        GetDateNum= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Public Function strGetTimeM(byRef dDate)
        strGetTimeM= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Public Function strGetYM(byRef dDate)
        strGetYM= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Public Function strGetTimeHN(byRef dDate)
        strGetTimeHN= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    Public Function strGetTimeDHMS(byRef intTimeS)
        strGetTimeDHMS= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Public Function GetRandNum(byRef intNum)
        GetRandNum= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    Public Function GetStrRandNum(byRef intTotal,byRef intNum)
        GetStrRandNum= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
    End Function

    Public Function CreateSerial()
        CreateSerial= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Public Function EnSunCode(byRef strCryptThis)
        EnSunCode= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    Public Function DeSytavexKeyCode(byRef strEncrypted)
        DeSytavexKeyCode= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Public Function gotTopic(byRef HtmlShop_Str,byRef strlen,byRef strend)
        gotTopic= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init uses this to turn UserID into a username. It passes the table name, a
    ''' complete WHERE clause and the column to return.
    ''' </summary>
    Public Function GetTabField(byRef TabName,byRef StrLimit,byRef FieldName)
        GetTabField= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
    End Function

    Public Function GetAllSortID(byRef intClassID)
        GetAllSortID= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Public Function ReplaceGLable(byRef strCode)
        ReplaceGLable= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    Public Function GetGlobalSub(byRef intNum)
        GetGlobalSub= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    Public Function GetRealURL(byRef strURL,byRef strWebPath,byRef intID)
        GetRealURL= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
    End Function

    Public Function SeoGetRealURL(byRef strURL,byRef strWebPath,byRef intID,byRef ClassSeo)
        SeoGetRealURL= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
    End Function

    Public Function AbsoluteURL(byRef strURL)
        AbsoluteURL= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Public Function GetStr1D(byRef strGX,byRef str1D,byRef intX)
        GetStr1D= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
    End Function

    Public Function GetStr2D(byRef strGX,byRef strGY,byRef str2D,byRef intX,byRef intY)
        GetStr2D= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
    End Function

    ''' <summary>
    ''' This is the only forward that goes through ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(byRef intAid,byRef intNum)
        GetAuctionRec= ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
    End Function

    ''' <summary>
    ''' This is the only function that goes to ASPX_System_CheckAdmin instead of the connection
    ''' object.
    ''' </summary>
    Public Function ReplaceBadChar(byRef strChar)
        ReplaceBadChar= ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' The members that the member UserID recommended (their Recommender), each with the orders
    ''' they completed (state 4) and what these came to, and their points.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both are declared without types, so they are Object. Parameters, ExecuteReader and the
        ' row indexer are therefore resolved at run time.
        Dim cmd, k
        ' The Request indexer searches the query string, form, cookies and server variables in
        ' turn and yields Nothing when the name is absent.
        UserID = Request("UserID")
        ' Any value IsNumeric rejects becomes 0, for example "abc" or a missing value, so the
        ' lookup runs with userid=0. IsNumeric also accepts "12.6" and "1e3", which CLng below
        ' turns into 13 and 1000. A numeric value outside Long's range, such as "1e20", passes
        ' this test but makes CLng throw OverflowException.
        If Not IsNumeric(UserID) Then UserID = 0
        OpenConn()
        ' CLng turns the value into a Long before concatenation, so only integer text reaches the
        ' WHERE clause; for UserID "7" the condition reads WHERE userid=7. The next line treats an
        ' empty result as no such member.
        strUserName = GetTabField("HtmlShop_User", "WHERE userid=" & CLng(UserID), "username")
        ' In this single-line If, both statements after Then run only when the name is empty. The
        ' connection is closed first, then MessageError is called with the text saying the member
        ' does not exist.
        If strUserName = "" Then CloseConn() : MessageError("会员不存在。")
        ' The LEFT JOIN keeps recommended members who have no orders. The state=4 test sits in ON
        ' rather than WHERE so that those members still appear, with n=0. COUNT(o.id) skips
        ' unmatched rows because their id is null, and IFNULL turns their null SUM into 0. For
        ' example, completed orders of 30 and 20 plus one order in another state give n=2 and
        ' PayAll=50. Orders are tied to members by username, and rows come out in ascending
        ' userid.
        cmd = New MySqlConnector.MySqlCommand("SELECT u.userid, u.username, u.RegTime, u.Point, COUNT(o.id) AS n, IFNULL(SUM(o.PayAll), 0) AS PayAll FROM HtmlShop_User u LEFT JOIN HtmlShop_Order o ON o.username=u.username AND o.state=4 WHERE u.Recommender=@name GROUP BY u.userid, u.username, u.RegTime, u.Point ORDER BY u.userid", conn)
        ' The recommender name is bound as a parameter, so its text is not spliced into the SQL
        ' string and needs no quoting.
        cmd.Parameters.AddWithValue("@name", strUserName)
        rs = New System.Data.DataTable()
        ' DataTable.Load reads every row from the reader into memory, so the rows stay available
        ' after CloseConn on the next line.
        rs.Load(cmd.ExecuteReader())
        CloseConn()
        ' The member name is HTML-encoded in the heading. The five header cells set the column
        ' order that each data row and the totals row follow.
        Response.Write("<html><head><meta charset=""utf-8""><title>推荐的会员</title></head><body><h3>" & Server.HtmlEncode(strUserName) & " 推荐的会员</h3><table border=""1""><tr><th>会员</th><th>注册时间</th><th>完成的订单</th><th>购物金额</th><th>点数</th></tr>")
        ' Both totals restart at 0 here; with no recommended members they stay 0 and the totals
        ' row reports 0 members.
        tbuy = 0
        tpoint = 0
        ' Each k is a DataRow of rs. Columns are read by the SELECT's aliases n and PayAll, or by
        ' their own names.
        For Each k In rs.Rows
            ' Each row links to _System_UserOperational.aspx with the member's userid and
            ' HTML-encodes the username. RegTime is written through ToString and the amount is
            ' prefixed with SP.
            Response.Write("<tr><td><a href=""_System_UserOperational.aspx?userid=" & k("userid") & """>" & Server.HtmlEncode(k("username")) & "</a></td><td>" & k("RegTime").ToString() & "</td><td>" & k("n") & "</td><td>" & SP & k("PayAll") & "</td><td>" & k("Point") & "</td></tr>")
            ' This is late-bound addition on Object values. PayAll is always a number here because
            ' of IFNULL in the query. For example, rows with PayAll 50 and 0 and Point 10 and 5
            ' leave tbuy=50 and tpoint=15.
            tbuy = tbuy + k("PayAll")
            tpoint = tpoint + k("Point")
        Next
        ' colspan of 3 spans the member, registration time and order-count columns, so the two
        ' totals sit under the amount and points headers. With the example above the row shows 2
        ' members, SP followed by 50, and 15.
        Response.Write("<tr><td colspan=""3"">合计 " & rs.Rows.Count & " 个会员</td><td>" & SP & tbuy & "</td><td>" & tpoint & "</td></tr></table></body></html>")
    End Sub
End Class
