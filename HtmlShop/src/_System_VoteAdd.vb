' Renders an administrator page that writes a fixed HTML form for adding a vote, and exposes many
' pass-through members that forward to helper objects. Page_Load first makes the page its own host
' object, then builds the ASPX_System_Conn and ASPX_System_CheckAdmin helpers, then writes the
' form. Each property and function from conn through ReplaceBadChar keeps no state of its own.
' Each one reads, writes or calls through ASPX_System_Conn or its nested ASPX_System_Function,
' ASPX_System_Const, ASPX_System_FunctionGlobal, ASPX_System_FunctionSystem and
' ASPX_System_SetCookies objects, or through ASPX_System_CheckAdmin. HtmlShop_InitIncludeFiles
' must run before any of those members is used, because until then the helper fields are Nothing.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Partial Public Class [_System_VoteAdd]
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the object the helpers treat as their host. Page_Load sets it to this page, and it is
    ''' copied into each helper before that helper's own initialisation runs. It is declared without
    ''' a type, so it is an Object and is used late-bound.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    Public SytavexShopXML
    Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
    ''' <summary>
    ''' Created fresh on every call to HtmlShop_InitIncludeFiles and set to Nothing by
    ''' HtmlShop_UnloadIncludeFiles. Every data, configuration, cookie-name and utility forwarder
    ''' below dereferences it, so touching one of them outside that window raises a
    ''' NullReferenceException.
    ''' </summary>
    Public ASPX_System_Conn As [_System_Conn]
    ''' <summary>
    ''' Among the members of this page, only ReplaceBadChar uses this helper. It follows the same
    ''' create, initialise and unload life cycle as ASPX_System_Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin As [_System_CheckAdmin]
    ''' <summary>
    ''' Builds both helpers in a fixed order, Conn first and then CheckAdmin. For each one the host
    ''' object is assigned before the helper's own HtmlShop_InitIncludeFiles is called, so that call
    ''' can already reach back to this page. Swapping those two lines would run the helper's
    ''' initialisation before it has been handed the host.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
	ASPX_System_Conn = New [_System_Conn]
	ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_Conn.HtmlShop_InitIncludeFiles()
	' Same pattern as for Conn: a new instance, then the host copied in, then the helper's own
	' initialisation.
	ASPX_System_CheckAdmin = New [_System_CheckAdmin]
	ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Lets each helper release its own resources before the reference here is dropped. It assumes
    ''' HtmlShop_InitIncludeFiles has run. A second call, or a call before initialisation, fails on
    ''' the first line because the field is already Nothing. Page_Load in this class does not call
    ''' it.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn = Nothing
	ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
	ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' Shared and read-only, so it can be read from the type without a page instance, and it
    ''' returns the same literal each time. Nothing in this class reads it.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0
	Get
		Return "tQZJuEWHu764EEYK8QOgQtSIsk+AsdPv"
	End Get
    End Property
    ''' <summary>
    ''' Same form as QShopWebCode0: a shared property that returns a fixed literal.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1
	Get
		Return "nIIrfPg1Yqmm79bKfzoZwwJkCfM6QeWXv1A+BxctMGRZ1+660m4U8TN2MXP8oGq95GkAoc2dKmnRf34DYFFROg=="
	End Get
    End Property
    ''' <summary>
    ''' The conn, connstr, db, rs, rs1, rs2 and sql properties hold no state of their own. Get and
    ''' set both go straight to the field of the same name on ASPX_System_Conn, so a value set here
    ''' is the value any other code reading that helper field gets, and the reverse also holds.
    ''' </summary>
    Public Property conn()
	Get
		' Assigning to the property name inside Get sets its return value, which is the older
		' Visual Basic form of Return.
		conn = ASPX_System_Conn.conn
	End Get
	Set(value)
		ASPX_System_Conn.conn = value
	End Set
    End Property
    Public Property connstr()
	Get
		connstr = ASPX_System_Conn.connstr
	End Get
	Set(value)
		ASPX_System_Conn.connstr = value
	End Set
    End Property
    Public Property db()
	Get
		db = ASPX_System_Conn.db
	End Get
	Set(value)
		ASPX_System_Conn.db = value
	End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 forward to three separate fields on the helper. Setting one replaces the
    ''' helper's reference for every caller that reads that field, while the other two stay
    ''' untouched.
    ''' </summary>
    Public Property rs()
	Get
		rs = ASPX_System_Conn.rs
	End Get
	Set(value)
		ASPX_System_Conn.rs = value
	End Set
    End Property
    Public Property rs1()
	Get
		rs1 = ASPX_System_Conn.rs1
	End Get
	Set(value)
		ASPX_System_Conn.rs1 = value
	End Set
    End Property
    Public Property rs2()
	Get
		rs2 = ASPX_System_Conn.rs2
	End Get
	Set(value)
		ASPX_System_Conn.rs2 = value
	End Set
    End Property
    ''' <summary>
    ''' sql is forwarded like the others. Text stored here is visible to any code that reads
    ''' ASPX_System_Conn.sql afterwards, until it is overwritten.
    ''' </summary>
    Public Property sql()
	Get
		sql = ASPX_System_Conn.sql
	End Get
	Set(value)
		ASPX_System_Conn.sql = value
	End Set
    End Property
    Public Property g_Key()
	Get
		g_Key = ASPX_System_Conn.g_Key
	End Get
	Set(value)
		ASPX_System_Conn.g_Key = value
	End Set
    End Property
    Public Property ProPrice()
	Get
		ProPrice = ASPX_System_Conn.ProPrice
	End Get
	Set(value)
		ASPX_System_Conn.ProPrice = value
	End Set
    End Property
    ''' <summary>
    ''' From here down to OtherPich the target is two levels deeper, on ASPX_System_Const reached
    ''' through ASPX_System_Conn.ASPX_System_Function. Each access walks the whole chain, so both
    ''' intermediate objects must be non-null, and the page keeps no copy of these settings.
    ''' </summary>
    Public Property IsSqlDataBase()
	Get
		IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
	End Set
    End Property
    Public Property DEF_FSOname()
	Get
		DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
	End Set
    End Property
    Public Property DEF_SQLserver()
	Get
		DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
	End Set
    End Property
    Public Property DEF_SQLdatabase()
	Get
		DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
	End Set
    End Property
    Public Property DEF_SQLusername()
	Get
		DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
	End Set
    End Property
    Public Property DEF_SQLpassword()
	Get
		DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
	End Set
    End Property
    Public Property DEF_ShopDatabase()
	Get
		DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
	End Set
    End Property
    Public Property DEF_QShopWebKey()
	Get
		DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
	End Set
    End Property
    Public Property DEF_KeyID()
	Get
		DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
	End Set
    End Property
    ''' <summary>
    ''' Like the other configuration forwarders, a set here changes the value on the Const object
    ''' itself, so it also changes what any other code holding that object reads afterwards.
    ''' </summary>
    Public Property EnableSiteManageCode()
	Get
		EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
	End Set
    End Property
    Public Property SiteManageCode()
	Get
		SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
	End Set
    End Property
    Public Property weburl()
	Get
		weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
	End Set
    End Property
    Public Property HomePage()
	Get
		HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
	End Set
    End Property
    Public Property HTMLname()
	Get
		HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
	End Set
    End Property
    Public Property TemplateON()
	Get
		TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
	End Set
    End Property
    Public Property GradeName()
	Get
		GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
	End Set
    End Property
    Public Property PriceName()
	Get
		PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
	End Set
    End Property
    Public Property Magazine()
	Get
		Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
	End Set
    End Property
    Public Property Discount0()
	Get
		Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
	End Set
    End Property
    Public Property PriceNo0()
	Get
		PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
	End Set
    End Property
    Public Property PriceShow0()
	Get
		PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
	End Set
    End Property
    Public Property SP()
	Get
		SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
	End Set
    End Property
    Public Property epaymin()
	Get
		epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
	End Set
    End Property
    Public Property DepositOutMin()
	Get
		DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
	End Set
    End Property
    Public Property epay_key()
	Get
		epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
	End Set
    End Property
    Public Property epay_v_mid()
	Get
		epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
	End Set
    End Property
    Public Property alipay_key()
	Get
		alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
	End Set
    End Property
    Public Property alipay_email()
	Get
		alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
	End Set
    End Property
    Public Property alipay_yck()
	Get
		alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
	End Set
    End Property
    Public Property alipay_partner()
	Get
		alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
	End Set
    End Property
    Public Property HDFKcity()
	Get
		HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
	End Set
    End Property
    Public Property HDFKcityAll()
	Get
		HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
	End Set
    End Property
    Public Property lookpage()
	Get
		lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
	End Set
    End Property
    Public Property looknewspage()
	Get
		looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
	End Set
    End Property
    Public Property PnoNews()
	Get
		PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
	End Set
    End Property
    Public Property ClassSeoFolder()
	Get
		ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
	End Set
    End Property
    Public Property ProductFolder()
	Get
		ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
	End Set
    End Property
    Public Property NewFolder()
	Get
		NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
	End Set
    End Property
    Public Property OtherHtmlName()
	Get
		OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
	End Set
    End Property
    Public Property NewProHtmlName()
	Get
		NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
	End Set
    End Property
    Public Property ClassSeoISPY()
	Get
		ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
	End Set
    End Property
    Public Property ClassSeoOK()
	Get
		ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
	End Set
    End Property
    Public Property LookPic()
	Get
		LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
	End Set
    End Property
    Public Property LookPicture()
	Get
		LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
	End Set
    End Property
    Public Property OtherPicw()
	Get
		OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
	End Set
    End Property
    Public Property OtherPich()
	Get
		OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
	End Set
    End Property
    ''' <summary>
    ''' MyHost through DEF_tempCookies take a different route, to
    ''' ASPX_System_Conn.ASPX_System_SetCookies. They therefore depend on that object existing
    ''' rather than on ASPX_System_Function.
    ''' </summary>
    Public Property MyHost()
	Get
		MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
	End Set
    End Property
    Public Property DEF_shopCookies()
	Get
		DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
	End Set
    End Property
    Public Property DEF_CartCookies()
	Get
		DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
	End Set
    End Property
    Public Property DEF_shopsession()
	Get
		DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
	End Set
    End Property
    Public Property DEF_CommendCookies()
	Get
		DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
	End Set
    End Property
    Public Property DEF_HitCookies()
	Get
		DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
	End Set
    End Property
    Public Property DEF_POPerCookies()
	Get
		DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
	End Set
    End Property
    Public Property DEF_BrowseCookies()
	Get
		DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
	End Set
    End Property
    Public Property servName()
	Get
		servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.servName = value
	End Set
    End Property
    Public Property Csbefore()
	Get
		Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
	End Set
    End Property
    Public Property DEF_AdminCookies()
	Get
		DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
	End Set
    End Property
    Public Property DEF_Adminsession()
	Get
		DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
	End Set
    End Property
    Public Property DEF_Adminrank()
	Get
		DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
	End Set
    End Property
    Public Property DEF_tempCookies()
	Get
		DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
	End Get
	Set(value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
	End Set
    End Property
    ''' <summary>
    ''' OpenConn and CloseConn only delegate to the helper methods of the same name. This page's
    ''' HtmlShop_Page_Init calls neither, since the form it writes reads no data.
    ''' </summary>
    Public Sub OpenConn()
	ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
	ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' The functions from here on are thin wrappers. Each returns whatever the helper returns by
    ''' assigning to the function name, and each has no declared return type, so the result comes
    ''' back as Object. Their parameters are ByRef and are passed straight on, so if the target also
    ''' takes a parameter ByRef, any change it makes to that argument reaches the variable the
    ''' caller supplied here.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
	CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    Public Function Checkfile(ByRef Filepath)
	Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl,ByRef Charset)
	ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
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
    ''' <summary>
    ''' The path comes first and the text second, matching the target call. Both are untyped, so
    ''' swapping them at a call site passes the wrong values without any compile-time error.
    ''' </summary>
    Public Function setFileContents(ByRef strIncludeFile,ByRef text)
	setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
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
    Public Function BytesToBstr(ByRef body,ByRef Cset)
	BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
    End Function
    ''' <summary>
    ''' The source URL comes first and the target file path second, passed unchanged. The wrapper
    ''' adds no checking of either value.
    ''' </summary>
    Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
	URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
    End Function
    ''' <summary>
    ''' ShowPageNav and ShowPageNav1 both forward to paging helpers but take different argument
    ''' lists. The wrapper does no conversion between them, so callers must match the list of the
    ''' one they call.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
	ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
	ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
    End Function
    Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
	SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
	BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
    End Function
    Public Function UpdateClassProNum()
	UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
	ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
	AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' The six arguments are forwarded in the same order they are received. Reordering them at a
    ''' call site shifts every value into the wrong parameter, because none of them is typed.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
	ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
	JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
	Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent)
	MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From SafeRequest through GetStr2D the calls go one level further, to
    ''' ASPX_System_FunctionGlobal under ASPX_System_Function. That object must therefore exist in
    ''' addition to the Conn and Function objects.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
	SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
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
    Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
	GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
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
    Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
	gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
    End Function
    Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
	GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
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
    Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
	GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
	SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL)
	AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
	GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
    End Function
    Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
	GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
    End Function
    ''' <summary>
    ''' The only wrapper routed to ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
	GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
    End Function
    ''' <summary>
    ''' The only member that uses ASPX_System_CheckAdmin. It fails with a null reference if that
    ''' helper has not been built.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
	ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Runs on every request, GET or POST, with no postback check. The host must be set first
    ''' because HtmlShop_InitIncludeFiles copies it into the helpers. The helpers are built before
    ''' the form is written, although HtmlShop_Page_Init itself uses only Response.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
	HtmlShop_Host_Class_Object = Me
	HtmlShop_InitIncludeFiles()
	HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' The form of a new vote: its title, style and options (one a line), saved by index.2.aspx.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Writes the whole page in one Response.Write and inserts no values from the request or
        ' the database, so every request gets identical markup. The hidden Action field is fixed
        ' to Add. The style field posts 0 or 1, and since neither option is marked selected, a
        ' form submitted untouched sends style=0. The options field arrives as one string with the
        ' browser's line breaks between entries, so splitting it is left to the receiving page.
        Response.Write("<html><head><meta charset=""utf-8""><title>添加投票</title></head><body><h3>添加投票</h3><form method=""post"" action=""index.2.aspx""><input type=""hidden"" name=""Action"" value=""Add"">" & _
            "<p>标题 <input name=""title"" size=""60""> <select name=""style""><option value=""0"">单选</option><option value=""1"">多选</option></select></p>" & _
            "<p>选项（每行一个）<br><textarea name=""options"" rows=""8"" cols=""60""></textarea></p><p><input type=""submit"" value=""添加""></p></form></body></html>")
    End Sub
End Class
