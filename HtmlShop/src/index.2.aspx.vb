Partial Public Class _System_SaveVote
	Inherits System.Web.UI.Page

#Region "系统变量定义"

    ''' <summary>
    ''' This is declared without a type, so it is Object and every call made through it is
    ''' late-bound. The helpers receive it as their host.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' These fields have no As clause and are therefore Object, so whatever page logic stores here
    ''' is only checked at run time.
    ''' </summary>
    Public i, title, HtmlShop_Error
    ''' <summary>
    ''' a is the one field here that HtmlShop_Page_Init fills. In the Add branch it receives the
    ''' String array from Split, one element per posted line, and because it is Object, indexing
    ''' such as a(i) is resolved at run time.
    ''' </summary>
    Public a, classid, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Unlike the fields above, these two are typed, so calls through them bind at compile time.
    ''' Both stay Nothing until HtmlShop_InitIncludeFiles runs.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Each call builds a fresh pair of helpers and replaces the fields outright; any helpers held
    ''' before are dropped without their HtmlShop_UnloadIncludeFiles being called.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' A new instance on every call means values set on an earlier helper, through conn or any
        ' settings property below, do not carry over to the new one.
        ASPX_System_Conn = New _System_Conn
        ' The host is handed over before the helper's own HtmlShop_InitIncludeFiles runs, so that
        ' call can already reach back to this page.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' If this call throws, the lines after it do not run, so ASPX_System_CheckAdmin keeps
        ' whatever it held before, which is Nothing on a first load.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' The admin helper is created only after the connection helper's own initialisation has
        ' returned, so the two are always set up in this order.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' Both helpers get the same host object, which is this page once Page_Load has set it.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' After this returns, both typed fields are non-Nothing, which every wrapper property and
        ' function below depends on.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

	''' <summary>
	''' Releases the helpers in the same order they were built: connection helper first, then admin
	''' helper.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
        ' The helpers are dereferenced without a check, so calling this before
        ' HtmlShop_InitIncludeFiles, or calling it twice, throws NullReferenceException.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Once these are cleared, every wrapper on this page throws until
        ' HtmlShop_InitIncludeFiles runs again.
        ASPX_System_Conn = Nothing
        ' This line is reached only if the connection helper unloaded without an exception;
        ' otherwise both fields keep their helpers.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request to this page, posted or not. There is no IsPostBack or method check,
    ''' so a plain GET also opens and closes the connection and is redirected to the vote list.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must come first. HtmlShop_InitIncludeFiles copies this field into each helper, so
        ' setting it afterwards would leave both helpers holding Nothing as their host.
        HtmlShop_Host_Class_Object = Me
        ' Setup happens on every load, so each request's page instance gets its own pair of
        ' helpers rather than sharing them.
        HtmlShop_InitIncludeFiles()
        ' This runs only after both helpers exist, so the page logic it starts can use every
        ' wrapper property and function below.
        HtmlShop_Page_Init()
    End Sub

    '设置系统变量别名
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            ' This property is Shared and fixed. Every read yields an empty string, needs no page
            ' instance and never touches the helpers, so it also works before
            ' HtmlShop_InitIncludeFiles.
            QShopWebCode0 = ""
        End Get
    End Property
    ''' <summary>
    ''' Same as QShopWebCode0: Shared, read-only and always empty.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            ' Assigning to the property's own name inside Get sets the value that Get returns.
            QShopWebCode1 = ""
        End Get
    End Property

	''' <summary>
	''' The properties from here on keep no state of their own. Get and set go straight to
	''' ASPX_System_Conn, so using one before Page_Load or after HtmlShop_UnloadIncludeFiles throws
	''' NullReferenceException.
	''' </summary>
	Public Property conn() As Object
		Get
            ' Each read goes back to the helper, so whatever OpenConn leaves in the helper's conn
            ' is what this returns, because the page keeps no copy. HtmlShop_Page_Init reads it
            ' here each time it builds a MySqlCommand.
            conn = ASPX_System_Conn.conn
		End Get
		Set(ByVal Value As Object)
            ' A write replaces the helper's value directly, so the helper and every later read
            ' through this page see the new object.
            ASPX_System_Conn.conn = Value
		End Set
	End Property
	Public Property connstr() As Object
		Get
            connstr = ASPX_System_Conn.connstr
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.connstr = Value
		End Set
	End Property
	Public Property db() As Object
		Get
            db = ASPX_System_Conn.db
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.db = Value
		End Set
	End Property
	Public Property rs() As Object
		Get
            ' rs, rs1 and rs2 are three separate slots on the connection helper, and writing one
            ' through this page leaves the other two as they were.
            rs = ASPX_System_Conn.rs
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.rs = Value
		End Set
	End Property
	Public Property rs1() As Object
		Get
            rs1 = ASPX_System_Conn.rs1
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.rs1 = Value
		End Set
	End Property
	Public Property rs2() As Object
		Get
            rs2 = ASPX_System_Conn.rs2
        End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.rs2 = Value
		End Set
	End Property
	Public Property sql() As Object
		Get
            ' sql is stored on the connection helper like the recordset slots. HtmlShop_Page_Init
            ' does not go through it; its SQL text is written straight into each MySqlCommand.
            sql = ASPX_System_Conn.sql
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.sql = Value
		End Set
	End Property
	Public Property g_Key() As Object
		Get
            g_Key = ASPX_System_Conn.g_Key
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.g_Key = Value
		End Set
	End Property
	Public Property ProPrice() As Object ' 价格代号
		Get
            ProPrice = ASPX_System_Conn.ProPrice
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ProPrice = Value
		End Set
	End Property
	''' <summary>
	''' The settings from here to OtherPich live two levels deeper, in
	''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. All three objects must be set for a
	''' read or write to succeed.
	''' </summary>
	Public Property IsSqlDataBase() As Object
		Get
            ' Each access walks three references in turn, ASPX_System_Conn, then its
            ' ASPX_System_Function, then that object's ASPX_System_Const, and the whole chain is
            ' evaluated again on every call.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
		End Get
		Set(ByVal Value As Object)
            ' The write lands on whichever settings object ASPX_System_Function holds at the
            ' moment of the call, so any other code reading that same object sees the change.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
		End Set
	End Property
	Public Property DEF_FSOname() As Object
		Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
		End Set
	End Property
	''' <summary>
	''' DEF_SQLserver through DEF_ShopDatabase are forwarded one at a time. Nothing here sets them
	''' together, so a caller changing several must assign each.
	''' </summary>
	Public Property DEF_SQLserver() As Object
		Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
		End Set
	End Property
	Public Property DEF_SQLdatabase() As Object
		Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
		End Set
	End Property
	Public Property DEF_SQLusername() As Object
		Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
		End Set
	End Property
	Public Property DEF_SQLpassword() As Object
		Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
		End Set
	End Property
	Public Property DEF_ShopDatabase() As Object
		Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
		End Set
	End Property
	Public Property DEF_QShopWebKey() As Object
		Get
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
		End Set
	End Property
	Public Property DEF_KeyID() As Object
		Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
		End Set
	End Property
	Public Property EnableSiteManageCode() As Object
		Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
		End Set
	End Property
	Public Property SiteManageCode() As Object
		Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
		End Set
	End Property
	Public Property weburl() As Object
		Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
		End Set
	End Property
	Public Property HomePage() As Object
		Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
		End Set
	End Property
	Public Property HTMLname() As Object
		Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
		End Set
	End Property
	Public Property TemplateON() As Object
		Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
		End Set
	End Property
    Public Property GradeName() As Object
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property

    Public Property Magazine() As Object
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    Public Property Discount0() As Object
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
	Public Property PriceNo0() As Object
		Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
		End Set
	End Property
	Public Property PriceShow0() As Object
		Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
		End Set
	End Property
	Public Property SP() As Object
		Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
		End Set
	End Property
	Public Property epaymin() As Object
		Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
		End Set
	End Property
	Public Property DepositOutMin() As Object
		Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
		End Set
	End Property
	Public Property epay_key() As Object
		Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
		End Set
	End Property
	Public Property epay_v_mid() As Object
		Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
		End Set
	End Property
	Public Property alipay_key() As Object
		Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
		End Set
	End Property
	Public Property alipay_email() As Object
		Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
		End Set
	End Property
	Public Property alipay_yck() As Object
		Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
		End Set
	End Property
	Public Property alipay_partner() As Object
		Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
		End Set
	End Property
	Public Property HDFKcity() As Object
		Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
		End Set
	End Property
	Public Property HDFKcityAll() As Object
		Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
		End Set
	End Property
	Public Property lookpage() As Object
		Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
		End Set
	End Property
	Public Property looknewspage() As Object
		Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
		End Set
	End Property
	Public Property PnoNews() As Object
		Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
		End Set
	End Property
	Public Property ClassSeoFolder() As Object
		Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
		End Set
	End Property
	Public Property ProductFolder() As Object
		Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
		End Set
	End Property
	Public Property NewFolder() As Object
		Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
		End Set
	End Property
	Public Property OtherHtmlName() As Object
		Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
		End Set
	End Property
	Public Property NewProHtmlName() As Object
		Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
		End Set
	End Property
	Public Property ClassSeoISPY() As Object
		Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
		End Set
	End Property
	Public Property ClassSeoOK() As Object
		Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
		End Set
	End Property
	Public Property LookPic() As Object
		Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
		End Set
	End Property
	Public Property LookPicture() As Object
		Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
		End Set
	End Property
	Public Property OtherPicw() As Object
		Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
		End Set
	End Property
	Public Property OtherPich() As Object
		Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
		End Set
	End Property
	''' <summary>
	''' The cookie and session names from here to DEF_tempCookies are held by
	''' ASPX_System_Conn.ASPX_System_SetCookies, not by the settings object above, so that member
	''' must be set as well.
	''' </summary>
	Public Property MyHost() As Object
		Get
            ' This is a two-step chain, ASPX_System_Conn then ASPX_System_SetCookies, one step
            ' shorter than the settings above, and it is re-evaluated on every access.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
		End Set
	End Property
	Public Property DEF_shopCookies() As Object
		Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
		End Set
	End Property
	Public Property DEF_CartCookies() As Object
		Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
		End Set
	End Property
	Public Property DEF_shopsession() As Object
		Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
		End Set
	End Property
	Public Property DEF_CommendCookies() As Object
		Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
		End Set
	End Property
	Public Property DEF_HitCookies() As Object
		Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
		End Set
	End Property
	Public Property DEF_POPerCookies() As Object
		Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
		End Set
	End Property
	Public Property DEF_BrowseCookies() As Object
		Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
		End Set
	End Property
	Public Property servName() As Object
		Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
		End Set
	End Property
	Public Property Csbefore() As Object
		Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
		End Set
	End Property
	Public Property DEF_AdminCookies() As Object
		Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
		End Set
	End Property
	Public Property DEF_Adminsession() As Object
		Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
		End Set
	End Property
	Public Property DEF_Adminrank() As Object
		Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
		End Set
	End Property
	Public Property DEF_tempCookies() As Object
		Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
		End Get
		Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
		End Set
	End Property

''' <summary>
''' Every routine from here on forwards to ASPX_System_Conn or one of its members and hands back
''' whatever that call returns. Functions with no As clause return Object.
''' </summary>
Public Sub OpenConn()
    ' It takes no arguments and returns nothing. HtmlShop_Page_Init calls it before building any
    ' command and then reaches the connection through the conn property.
    ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
    ' HtmlShop_Page_Init calls this before MessageError when input is invalid, and again before
    ' the final redirect.
    ASPX_System_Conn.CloseConn()
End Sub
Public Function CheckSytavexHtmlShop()
    ' It takes nothing and returns the helper's result unchanged, as Object.
    CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' Arguments are taken ByRef and passed on ByRef. If the helper reassigns a parameter, the caller's
''' variable changes too, and this holds for every wrapper below.
''' </summary>
Public Function Checkfile(ByRef Filepath)
    ' Because Filepath is ByRef, a literal or expression passed as the argument is copied into a
    ' temporary, and any change the helper makes to it is discarded. Only a variable argument can
    ' be changed.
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
''' The five arguments are passed through by position without any check or conversion, so the helper
''' sees exactly the caller's pages, page, pno, total and strlink.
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
    ' HtmlShop_Page_Init calls this with its collected validation text, for example only the title
    ' message when only the title is blank, and it ignores the return value.
    MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' From here to GetStr2D the calls go one level further, to
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal, which must also be set.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
    ' ParaName and ParaType are passed on unchanged. This page reads its own form fields directly
    ' through Request.Form rather than through this function.
    SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
    ' HtmlShop_Page_Init does not use this for its values. It binds title, style and id as command
    ' parameters instead.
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
''' This is the only call routed through ASPX_System_FunctionSystem.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    ' Needs ASPX_System_Conn, its ASPX_System_Function and that object's
    ' ASPX_System_FunctionSystem all to be set.
    GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
''' <summary>
''' This is the only wrapper that goes through ASPX_System_CheckAdmin instead of ASPX_System_Conn,
''' so it needs the admin helper to be set.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
    ' Throws NullReferenceException whenever ASPX_System_CheckAdmin is Nothing, even if
    ' ASPX_System_Conn is set, for example after the connection helper's setup threw on a first
    ' load.
    ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

    ''' <summary>
    ''' Saves per Action, then goes back to the vote list: Add stores a new vote (title, style) with
    ''' its options (one a line of options), Del deletes the vote id with its options.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd and id have no As clause, so both are Object. cmd holds each MySqlCommand in turn,
        ' and every member call on it is late-bound. id holds first a Double from Val and, in the
        ' Add branch, the value from LastInsertedId.
        Dim cmd, id
        ' Val reads the leading number of the posted id: '12' gives 12, '12abc' gives 12, and a
        ' blank or non-numeric value gives 0. The id is read before the Action is known, and only
        ' the Del branch keeps it.
        id = Val(Request.Form("id"))
        ' The connection is opened once for whichever branch runs, and also when Action matches
        ' nothing. conn, read in each branch, comes from ASPX_System_Conn after this call.
        OpenConn()
        ' Only the exact strings Add and Del do any work. With no Case Else, any other value or a
        ' missing Action falls through to CloseConn and the redirect without touching the
        ' database.
        Select Case Request.Form("Action")
            Case "Add"
                ' Trim strips leading and trailing spaces, so a title of only spaces becomes empty
                ' and fails the check below.
                title = Trim(Request.Form("title"))
                ' Appending an empty string turns a missing field into an empty string before the
                ' string calls. Removing vbCr first lets Windows line endings split on vbLf alone.
                ' Trim removes spaces only, so a trailing newline stays: 'Red' CRLF 'Blue' CRLF
                ' becomes 'Red' LF 'Blue' LF and splits into Red, Blue and an empty last element,
                ' which the loop below skips.
                a = Split(Trim(Replace(Request.Form("options") & "", vbCr, "")), vbLf)
                ' The error text is reset before the checks build on it, so if both checks fail
                ' their messages are joined, title message first.
                HtmlShop_Error = ""
                If title = "" Then HtmlShop_Error = "请填写投票标题。<br>"
                If UBound(a) < 0 Then HtmlShop_Error = HtmlShop_Error & "请至少填写一个选项。"
                ' In a single-line If, both statements after Then are conditional. CloseConn and
                ' MessageError run only when HtmlShop_Error is not empty, and in that order.
                If HtmlShop_Error <> "" Then CloseConn() : MessageError(HtmlShop_Error)
                ' The title and style go in as parameters, so their text is never spliced into the
                ' SQL. conn is read through the wrapper property, so the command uses whatever
                ' connection ASPX_System_Conn holds at this point.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Vote (title, style) VALUES (@title, @style)", conn)
                cmd.Parameters.AddWithValue("@title", title)
                ' style is parsed with Val like id, so a missing or non-numeric value is stored as
                ' 0, and '2x' as 2.
                cmd.Parameters.AddWithValue("@style", Val(Request.Form("style")))
                ' The vote row is written before any option, because each option row needs the
                ' vote's generated id.
                cmd.ExecuteNonQuery()
                id = cmd.LastInsertedId
                ' i is the page-level Object field, so the loop counter is late-bound. With three
                ' elements from Split, the loop runs with i equal to 0, 1 and 2.
                For i = 0 To UBound(a)
                    ' Blank or space-only lines, including the empty element left by a trailing
                    ' newline, produce no option row. A list of Red, an empty line and Blue
                    ' therefore stores two options.
                    If Trim(a(i)) <> "" Then
                        ' A fresh command is built for each option, so each one carries only its
                        ' own @id and @title parameters.
                        cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_VoteOption (voteid, title) VALUES (@id, @title)", conn)
                        cmd.Parameters.AddWithValue("@id", id)
                        ' The stored option text is trimmed, matching the test above, so
                        ' surrounding spaces are not saved.
                        cmd.Parameters.AddWithValue("@title", Trim(a(i)))
                        cmd.ExecuteNonQuery()
                    End If
                Next
            Case "Del"
                ' One command carries both DELETE statements, and both use the same @id value.
                ' Option rows are removed first, then the vote row.
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_VoteOption WHERE voteid=@id; DELETE FROM HtmlShop_Vote WHERE id=@id", conn)
                cmd.Parameters.AddWithValue("@id", id)
                ' An id that matches no rows deletes nothing and raises no error from the SQL
                ' itself. The affected-row count that ExecuteNonQuery returns is not read.
                cmd.ExecuteNonQuery()
        End Select
        ' This is reached after either branch and after an unmatched Action, so the connection
        ' opened before the Select is closed before the page leaves.
        CloseConn()
        ' Response.Redirect with only a URL ends the current response, so this is the page's last
        ' action. The browser then requests VoteList.Aspx, a relative URL resolved against this
        ' page's folder.
        Response.Redirect("VoteList.Aspx")
    End Sub
End Class
