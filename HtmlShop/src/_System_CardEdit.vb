Partial Public Class _System_CardEdit
	Inherits System.Web.UI.Page

	''' <summary>
	''' Set to the page itself in Page_Load and handed to each module before that module's init
	''' runs. It is declared Object, so members reached through it are late-bound.
	''' </summary>
	Public HtmlShop_Host_Class_Object As Object
	''' <summary>
	''' Read from the posted form in HtmlShop_Page_Init. Only the value Modify triggers the save,
	''' and any other value, including none, just shows the card.
	''' </summary>
	Public HtmlShop_Action As Object
	''' <summary>
	''' These page fields are untyped Object and start as Nothing until page code assigns them.
	''' </summary>
	Public pid As Object
	Public pname As Object
	Public cid As Object
	Public tPWD As Object
	Public KeyID As Object
	Public OPpid As Object
	Public state As Object
	Public OPstate As Object
	Public addProID As Object
	Public oby As Object
	Public OPoby As Object
	Public searchkey As Object
	Public OPsearch As Object
	Public grade As Object
	''' <summary>
	''' HtmlShop_Page_Init fills it with a DataTable of the rows that match one cid, and the page
	''' renders only the first row.
	''' </summary>
	Public rsCard As Object
	Public SytavexShopXML As Object
	Public AdminUserName As Object
	Public AdminLoginCount As Object
	Public AdminUserFlag As Object
	Public AdminLoginCode As Object
	''' <summary>
	''' Created by HtmlShop_InitIncludeFiles. Nearly every property and wrapper on this page
	''' dereferences it, so it must be set before any of them runs.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	Public ASPX_System_CheckAdmin As _System_CheckAdmin

	''' <summary>
	''' Builds the two modules in a fixed order: Conn first, then CheckAdmin. Every property and
	''' helper below reads through these fields, so any access before this runs throws a
	''' NullReferenceException.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
ASPX_System_Conn = New _System_Conn()
'当自己为新类时会在父类和子类之间传递对象
ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
' The host must be assigned before this call, so the module's own init sees this page rather than
' Nothing.
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
' Follows the same pattern as Conn: create, assign the host, then init. It starts only after
' Conn's init has returned.
ASPX_System_CheckAdmin = New _System_CheckAdmin()
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub

''' <summary>
''' Each module is unloaded before its reference is dropped. Calling this before
''' HtmlShop_InitIncludeFiles, or a second time, throws a NullReferenceException on the first line
''' because the fields are Nothing by then.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn = Nothing
' CheckAdmin is unloaded after Conn, the same order they were built in, so Conn's unload runs
' while CheckAdmin still exists.
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin = Nothing
End Sub

''' <summary>
''' The order matters here: set the host, build the modules, then run HtmlShop_Page_Init. The page
''' init can use conn, the settings and the helpers only because the modules exist by that point.
''' </summary>
Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
	' Without this line, InitIncludeFiles would hand Nothing to both modules on the first load.
	HtmlShop_Host_Class_Object = Me
	' Page_Load handles every load, including post-backs, so both modules are rebuilt on each
	' request to this page.
	HtmlShop_InitIncludeFiles()
	' Runs after both modules are built and initialised, so anything it reads through the
	' properties below is already reachable.
	HtmlShop_Page_Init()
End Sub

''' <summary>
''' These are Shared and independent of the modules, so they can be read without an instance and
''' before init. Both always return an empty string.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0() 
	Get
		' Assigning to the property's own name sets the getter's result. Every getter and function
		' in this class returns its value this way.
		QShopWebCode0 = ""
	End Get
End Property

Public Shared ReadOnly Property QShopWebCode1() 
	Get
		QShopWebCode1 = ""
	End Get
End Property

''' <summary>
''' From here on, no property stores anything on the page. The getter reads and the setter writes
''' the same member on ASPX_System_Conn, so a value set here is the value that module sees, and the
''' reverse. With no As clause, each property is typed Object and late-bound.
''' </summary>
Public Property conn()
	Get
		' HtmlShop_Page_Init passes this value to MySqlConnector.MySqlCommand as the command's
		' connection. After OpenConn, the Conn module must therefore hold an object that
		' constructor accepts, and because the property is Object, the constructor overload is
		' chosen at run time.
		conn = ASPX_System_Conn.conn
	End Get
	Set (value)
		ASPX_System_Conn.conn = value
	End Set
End Property

Public Property connstr()
	Get
		' Writes go straight to the Conn module's member of the same name, so the value is already
		' in place on that module when OpenConn is called.
		connstr = ASPX_System_Conn.connstr
	End Get
	Set (value)
		ASPX_System_Conn.connstr = value
	End Set
End Property

Public Property db()
	Get
		' Like every forwarder here, it throws when used after HtmlShop_UnloadIncludeFiles,
		' because ASPX_System_Conn is Nothing by then.
		db = ASPX_System_Conn.db
	End Get
	Set (value)
		ASPX_System_Conn.db = value
	End Set
End Property

''' <summary>
''' rs, rs1 and rs2 are the Conn module's recordset slots, not page-local ones. Assigning one here
''' replaces what the Conn module holds in that slot.
''' </summary>
Public Property rs()
	Get
		rs = ASPX_System_Conn.rs
	End Get
	Set (value)
		ASPX_System_Conn.rs = value
	End Set
End Property

Public Property rs1()
	Get
		rs1 = ASPX_System_Conn.rs1
	End Get
	Set (value)
		ASPX_System_Conn.rs1 = value
	End Set
End Property

Public Property rs2()
	Get
		rs2 = ASPX_System_Conn.rs2
	End Get
	Set (value)
		ASPX_System_Conn.rs2 = value
	End Set
End Property

''' <summary>
''' The page and the Conn module share this one field, so setting it here overwrites any statement
''' the module has stored in it.
''' </summary>
Public Property sql()
	Get
		sql = ASPX_System_Conn.sql
	End Get
	Set (value)
		ASPX_System_Conn.sql = value
	End Set
End Property

Public Property g_Key()
	Get
		g_Key = ASPX_System_Conn.g_Key
	End Get
	Set (value)
		ASPX_System_Conn.g_Key = value
	End Set
End Property

Public Property ProPrice()
	Get
		ProPrice = ASPX_System_Conn.ProPrice
	End Get
	Set (value)
		ASPX_System_Conn.ProPrice = value
	End Set
End Property

''' <summary>
''' The settings from here through OtherPich sit two levels further down, on ASPX_System_Const
''' inside the Conn module's ASPX_System_Function. The getter throws unless Conn, its Function
''' member and that member's Const are all set.
''' </summary>
Public Property IsSqlDataBase()
	Get
		' The setter needs the same chain of references as the getter, so writing a setting before
		' HtmlShop_InitIncludeFiles fails just as reading one does.
		IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
	End Set
End Property

Public Property DEF_FSOname()
	Get
		DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
	End Set
End Property

Public Property DEF_SQLserver()
	Get
		' A write replaces the member on the Const object itself, not a page-local copy. Later
		' reads through the same chain during this request see the new value.
		DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
	End Set
End Property

Public Property DEF_SQLdatabase()
	Get
		DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
	End Set
End Property

Public Property DEF_SQLusername()
	Get
		DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
	End Set
End Property

Public Property DEF_SQLpassword()
	Get
		DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
	End Set
End Property

Public Property DEF_ShopDatabase()
	Get
		DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
	End Set
End Property

Public Property DEF_QShopWebKey()
	Get
		DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
	End Set
End Property

Public Property DEF_KeyID()
	Get
		DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
	End Set
End Property

Public Property EnableSiteManageCode()
	Get
		EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
	End Set
End Property

Public Property SiteManageCode()
	Get
		SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
	End Set
End Property

Public Property weburl()
	Get
		weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
	End Set
End Property

Public Property HomePage()
	Get
		HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
	End Set
End Property

Public Property HTMLname()
	Get
		HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
	End Set
End Property

Public Property TemplateON()
	Get
		TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
	End Set
End Property

Public Property GradeName()
	Get
		GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
	End Set
End Property

Public Property PriceName()
	Get
		PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
	End Set
End Property

Public Property Magazine()
	Get
		Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
	End Set
End Property

Public Property Discount0()
	Get
		Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
	End Set
End Property

Public Property PriceNo0()
	Get
		PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
	End Set
End Property

Public Property PriceShow0()
	Get
		PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
	End Set
End Property

Public Property SP()
	Get
		SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
	End Set
End Property

Public Property epaymin()
	Get
		' No conversion or check happens in these forwarders. The value keeps whatever type the
		' Const member holds, and any value assigned is passed on as it is.
		epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
	End Set
End Property

Public Property DepositOutMin()
	Get
		DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
	End Set
End Property

Public Property epay_key()
	Get
		epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
	End Set
End Property

Public Property epay_v_mid()
	Get
		epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
	End Set
End Property

Public Property alipay_key()
	Get
		alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
	End Set
End Property

Public Property alipay_email()
	Get
		alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
	End Set
End Property

Public Property alipay_yck()
	Get
		alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
	End Set
End Property

Public Property alipay_partner()
	Get
		alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
	End Set
End Property

Public Property HDFKcity()
	Get
		HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
	End Set
End Property

Public Property HDFKcityAll()
	Get
		HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
	End Set
End Property

Public Property lookpage()
	Get
		lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
	End Set
End Property

Public Property looknewspage()
	Get
		looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
	End Set
End Property

Public Property PnoNews()
	Get
		PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
	End Set
End Property

Public Property ClassSeoFolder()
	Get
		ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
	End Set
End Property

Public Property ProductFolder()
	Get
		ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
	End Set
End Property

Public Property NewFolder()
	Get
		NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
	End Set
End Property

Public Property OtherHtmlName()
	Get
		OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
	End Set
End Property

Public Property NewProHtmlName()
	Get
		NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
	End Set
End Property

Public Property ClassSeoISPY()
	Get
		ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
	End Set
End Property

Public Property ClassSeoOK()
	Get
		ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
	End Set
End Property

Public Property LookPic()
	Get
		LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
	End Set
End Property

Public Property LookPicture()
	Get
		LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
	End Set
End Property

Public Property OtherPicw()
	Get
		OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
	End Set
End Property

Public Property OtherPich()
	Get
		OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
	End Set
End Property

''' <summary>
''' Cookie and session names come from the Conn module's ASPX_System_SetCookies member rather than
''' from ASPX_System_Const. The same rule applies: Conn and that member must be set first.
''' </summary>
Public Property MyHost()
	Get
		' Reaches ASPX_System_SetCookies directly on the Conn module, so this group does not
		' depend on ASPX_System_Function or its Const being set.
		MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
	End Set
End Property

Public Property DEF_shopCookies()
	Get
		DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
	End Set
End Property

Public Property DEF_CartCookies()
	Get
		DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
	End Set
End Property

Public Property DEF_shopsession()
	Get
		DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
	End Set
End Property

Public Property DEF_CommendCookies()
	Get
		DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
	End Set
End Property

Public Property DEF_HitCookies()
	Get
		DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
	End Set
End Property

Public Property DEF_POPerCookies()
	Get
		DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
	End Set
End Property

Public Property DEF_BrowseCookies()
	Get
		DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
	End Set
End Property

Public Property servName()
	Get
		servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.servName = value
	End Set
End Property

Public Property Csbefore()
	Get
		Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
	End Set
End Property

Public Property DEF_AdminCookies()
	Get
		DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
	End Set
End Property

Public Property DEF_Adminsession()
	Get
		DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
	End Set
End Property

Public Property DEF_Adminrank()
	Get
		DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
	End Set
End Property

Public Property DEF_tempCookies()
	Get
		DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
	End Get
	Set (value)
		ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
	End Set
End Property

''' <summary>
''' Opening and closing both go through the Conn module, so after either call the conn property
''' reflects whatever connection that module holds.
''' </summary>
Public Sub OpenConn()
	' HtmlShop_Page_Init calls this once before branching, so the optional update, the stock
	' recount and the final select all run on the one connection it leaves in conn.
	call ASPX_System_Conn.OpenConn()
End Sub

Public Sub CloseConn()
	' HtmlShop_Page_Init calls this on two paths: before MessageError when the card number is
	' blank, and after rsCard has been filled.
	call ASPX_System_Conn.CloseConn()
End Sub

''' <summary>
''' The wrappers from here forward to the Conn module's ASPX_System_Function. Every argument is
''' passed ByRef, so if a helper changes a parameter, the caller's variable changes too.
''' </summary>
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
	MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function

''' <summary>
''' From here the wrappers reach one level further, to ASPX_System_FunctionGlobal. The exception is
''' GetAuctionRec below, which goes to ASPX_System_FunctionSystem instead.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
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
	GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function

''' <summary>
''' This is the only wrapper routed through CheckAdmin rather than Conn. It works only after the
''' CheckAdmin module has been set and stops working once HtmlShop_UnloadIncludeFiles clears it.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
	ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

''' <summary>
''' One card (cid): HtmlShop_Action Modify saves its number, password and state, and each card
''' product's stock is then its count of unsold cards again.
''' </summary>
Public Sub HtmlShop_Page_Init()
	' Late-bound locals. cmd holds each MySqlCommand in turn, row holds the single DataRow that is
	' shown, and temp holds the status message placed after the heading.
	Dim cmd, row, temp
	' The Request indexer looks in the query string, then the form, cookies and server variables.
	' On a plain GET, cid comes from the query string; when the form below posts back, it comes
	' from its hidden cid field.
	cid = Request("cid")
	' Any value IsNumeric rejects, such as "abc", becomes 0 and then goes through the same lookup
	' as any other id.
	If Not IsNumeric(cid) Then cid = 0
	' CLng rounds fractions, so "12" gives 12 and "3.6" gives 4. A numeric value outside the Long
	' range, such as "1E30", passes IsNumeric but throws OverflowException here.
	cid = CLng(cid)
	' Read from Request.Form only, so an action value in the query string never triggers the save.
	HtmlShop_Action = Request.Form("HtmlShop_Action")
	' Stays empty unless the save branch completes, so a plain view shows no status line.
	temp = ""
	' Opened before the branch because both the optional update and the select after it use the
	' conn property.
	OpenConn()
	' The form written at the end always posts HtmlShop_Action as Modify, so every submit of that
	' form runs this branch.
	If HtmlShop_Action = "Modify" Then
		' Trim makes an all-space card number count as blank. The connection is closed before
		' MessageError is called.
		If Trim(Request.Form("CardNo")) = "" Then CloseConn() : MessageError("请填写卡号。")
		' Defaults to unsold (0), so a missing or unexpected state field saves the card as unsold.
		state = 0
		' Only the exact string "1" marks the card sold. For example, "1 " or "yes" leave state at
		' 0.
		If Request.Form("state") = "1" Then state = 1
		' Values are bound as parameters instead of being joined into the SQL text. The WHERE
		' clause limits the update to rows with this cid.
		cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Card SET CardNo=@no, CardPass=@pass, state=@state WHERE cid=@id", conn)
		' The number is trimmed again here, so the stored value matches the one the blank check
		' tested.
		cmd.Parameters.AddWithValue("@no", Trim(Request.Form("CardNo")))
		' The password is trimmed but has no blank check, so an empty password is saved as an
		' empty string.
		cmd.Parameters.AddWithValue("@pass", Trim(Request.Form("CardPass")))
		cmd.Parameters.AddWithValue("@state", state)
		' cid is already a Long from the CLng above, so the row is matched on a numeric id.
		cmd.Parameters.AddWithValue("@id", cid)
		' The affected-row count is discarded. If no row has this cid, nothing changes, and the
		' page still goes on to the recount and the lookup.
		cmd.ExecuteNonQuery()
		' Recounts stock for every product with Kind=1, not only this card's product, setting each
		' to the number of its cards with state 0. For example, a product with five cards, two of
		' them sold, ends with Stock 3, and a product with no cards gets 0.
		Call New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product p SET Stock=(SELECT COUNT(*) FROM HtmlShop_Card c WHERE c.ProID=p.pro_id AND c.state=0) WHERE p.Kind=1", conn).ExecuteNonQuery()
		' Set only after both updates have run, so the message appears only when neither statement
		' threw.
		temp = "<p class=""msg"">已保存。</p>"
	End If
	' The LEFT JOIN keeps the card even when no product row matches its ProID. ProName is then
	' DBNull, which the output below turns into an empty string.
	cmd = New MySqlConnector.MySqlCommand("SELECT c.ProID, c.CardNo, c.CardPass, c.state, c.sid, p.ProName FROM HtmlShop_Card c LEFT JOIN HtmlShop_Product p ON p.pro_id=c.ProID WHERE c.cid=@id", conn)
	' This is a new command object, so it needs its own @id; the parameters added above belong to
	' the update command.
	cmd.Parameters.AddWithValue("@id", cid)
	' Stored in the page field rather than a local variable, so the loaded rows stay reachable on
	' the page after this method.
	rsCard = New System.Data.DataTable()
	' DataTable.Load copies the rows out of the reader, so the data stays usable after the
	' connection is closed on the next line.
	rsCard.Load(cmd.ExecuteReader())
	' Closed before the not-found check and the output, because everything after this point reads
	' only rsCard.
	CloseConn()
	' An unknown cid, including the 0 produced for non-numeric input, reaches this message instead
	' of the form.
	If rsCard.Rows.Count = 0 Then MessageError("点卡不存在。")
	' Only the first row is used. The update and the select both key on cid, so the form shows the
	' same row a save just wrote.
	row = rsCard.Rows(0)
	' Kept in the page field and used in the back link at the end of the output, so the link leads
	' to the card's own product.
	pid = row("ProID")
	' The card number, password, sid and product name are HTML-encoded before they enter the page.
	' ProName gets & "" first because the join can make it DBNull. The sold option is preselected
	' only when the stored state is 1, and the hidden fields post cid and Modify back to this
	' page.
	Response.Write("<html><head><meta charset=""utf-8""><title>修改点卡</title></head><body><h3>修改点卡</h3>" & temp & _
		"<form method=""post"" action=""_System_CardEdit.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Modify""><input type=""hidden"" name=""cid"" value=""" & cid & """>" & _
		"<p>商品：" & Server.HtmlEncode(row("ProName") & "") & "</p><p>卡号：<input name=""CardNo"" value=""" & Server.HtmlEncode(row("CardNo")) & """></p><p>密码：<input name=""CardPass"" value=""" & Server.HtmlEncode(row("CardPass")) & """></p>" & _
		"<p>状态：<select name=""state""><option value=""0"">未售</option><option value=""1""" & IIf(row("state") = 1, " selected", "") & ">已售</option></select> " & Server.HtmlEncode(row("sid")) & "</p>" & _
		"<p><input type=""submit"" value=""保存""> <a href=""_System_CardBat.aspx?pid=" & pid & """>返回点卡管理</a></p></form></body></html>")
End Sub
End Class
