' Handles a posted form that edits a vote: it stores the vote's title and style, then the title
' and count of each of that vote's options, in a MySQL database, and finally sends the browser
' back to the edit page. On Load the page records itself as the host object, builds a connection
' helper and an admin helper, and then runs the save. Members such as conn and rs hold no state of
' their own; they are properties that read and write the connection helper's fields. The many
' properties and one-line functions that follow re-expose the state and routines of those helpers,
' and of objects nested inside the connection helper, so the page code can use them as if they
' were its own. None of them work until HtmlShop_InitIncludeFiles has created the helpers, so
' Page_Load must run it before the save.
Option Strict Off
Option Explicit On
imports system.web.ui
Imports system.web
Imports system.io
Imports System.Security.Cryptography
Imports system.Xml
Imports system.Web.UI.WebControls
imports system.configuration
Partial Public Class _System_Revision
	inherits system.web.ui.page
	''' <summary>
	''' Untyped fields like this are Object under Option Strict Off, so every use of them is late
	''' bound and resolved at run time. This one holds the page itself once Page_Load has run, and
	''' it is handed to each helper.
	''' </summary>
	Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Loop counter for the option rows in HtmlShop_Page_Init, kept as a page field rather than a
    ''' local.
    ''' </summary>
    Public i
    Public title
    ''' <summary>
    ''' Holds the count posted for the option currently being saved; it is overwritten on each pass
    ''' of the option loop.
    ''' </summary>
    Public dscount
    Public style
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    ''' <summary>
    ''' Connection helper; most of the properties and functions below reach through this object, so
    ''' it must be non-Nothing before any of them are used.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Admin helper; of the members shown, only ReplaceBadChar routes through it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
	''' <summary>
	''' Creates both helpers, gives each the host object, and then runs each helper's own init. The
	''' host must be assigned before the helper's init runs, so the helper already holds the page
	''' when it initialises.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		ASPX_System_Conn = New _System_Conn()
		' HtmlShop_Host_Class_Object is already Me at this point, because Page_Load sets it before
		' calling this routine; calling in any other order would hand the helper Nothing.
		ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' The admin helper is built after the connection helper, which keeps the set-up order
		' fixed: connection first, then admin.
		ASPX_System_CheckAdmin = New _System_CheckAdmin()
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub
	''' <summary>
	''' Releases the helpers in the same order they were built, first calling each one's unload and
	''' then dropping the reference. It needs HtmlShop_InitIncludeFiles to have run first; otherwise
	''' the first call is made on Nothing and fails.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn = Nothing
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin = Nothing
	End Sub
	''' <summary>
	''' The order of the three steps matters: set the host, create the helpers, then save. Every
	''' property and wrapper used by the save depends on the helpers existing.
	''' </summary>
	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' The page must register itself before the helpers are created, because
		' HtmlShop_InitIncludeFiles copies this value into each helper.
		HtmlShop_Host_Class_Object = Me
		HtmlShop_InitIncludeFiles()
		' Runs the save on every load; nothing here checks for a postback.
		HtmlShop_Page_Init()
	End Sub
	''' <summary>
	''' Shared, so it can be read without a page instance and without the helpers. It returns a
	''' fixed site-relative path built by joining three string literals.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode0() 
		Get
            QShopWebCode0 = ("/htmlshop/"&"about/"&"System.config")
		End Get
	End Property
	''' <summary>
	''' Shared, like QShopWebCode0, and returns a fixed string joined from three literals; it
	''' depends on no instance state.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode1() 
		Get
            QShopWebCode1 = ("-HtmlShopCms"&"For.Net-"&"Development:Qualano")
		End Get
	End Property
	''' <summary>
	''' This and the properties down to ProPrice pass reads and writes straight through to the
	''' connection helper. Assigning rs on the page therefore replaces the helper's rs, and any
	''' other code that reads the helper sees the new value.
	''' </summary>
	Public Property conn
		Get
			conn = ASPX_System_Conn.conn
		End Get
		Set(value)
			ASPX_System_Conn.conn = value
		End Set
	End Property	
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
	''' HtmlShop_Page_Init stores its DataTable through this setter, so the loaded option rows live
	''' on the connection helper and not on the page.
	''' </summary>
	Public Property rs
		Get
			rs = ASPX_System_Conn.rs
		End Get
		Set(value)
			ASPX_System_Conn.rs = value
		End Set
	End Property	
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
			sql = ASPX_System_Conn.sql
		End Get
		Set(value)
			ASPX_System_Conn.sql = value
		End Set
	End Property	
	''' <summary>
	''' Each accessor goes to ASPX_System_Conn on every call, so a read or write before
	''' HtmlShop_InitIncludeFiles, or after HtmlShop_UnloadIncludeFiles, fails on a Nothing
	''' reference.
	''' </summary>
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
	''' From here to OtherPich the properties reach two levels deeper, into
	''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. They work only when the connection
	''' helper's ASPX_System_Function and that object's ASPX_System_Const are both set, and a write
	''' changes the value that every user of that Const object sees.
	''' </summary>
	Public Property IsSqlDataBase
		Get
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
	''' <summary>
	''' Pure pass-through, like its neighbours: the page neither checks nor changes the value on the
	''' way in or out.
	''' </summary>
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
	Public Property TemplateON
		Get
			TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
		End Get
		Set(value)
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
	''' From here to DEF_tempCookies the properties forward to the connection helper's
	''' ASPX_System_SetCookies object, so they need that object to be set on the helper as well.
	''' </summary>
	Public Property MyHost
		Get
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
    ''' <summary>
    ''' Opens the connection that the conn property exposes; HtmlShop_Page_Init calls this before
    ''' creating any MySqlCommand on conn.
    ''' </summary>
    Public Sub OpenConn()
		ASPX_System_Conn.OpenConn()
	End Sub
	''' <summary>
	''' Paired with OpenConn; the save calls it once all updates have run and before the redirect.
	''' </summary>
	Public Sub CloseConn()
		ASPX_System_Conn.CloseConn()
	End Sub
	''' <summary>
	''' The wrappers from here down take their arguments ByRef and pass the same variables on to the
	''' helper, returning its result as their own. Whether a caller's variable can change therefore
	''' depends on how the helper declares its parameters.
	''' </summary>
	Public Function CheckSytavexHtmlShop()
		CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
	''' <summary>
	''' The file and HTTP wrappers from here to URLtoHTML go through ASPX_System_Function, so they
	''' need the same helper chain as the Const-backed properties.
	''' </summary>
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
    ''' ShowPageNav and ShowPageNav1 take the same paging inputs in different orders and under
    ''' different names; check which signature a caller expects before switching between them.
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
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here to GetStr2D the wrappers go one level further, through
    ''' ASPX_System_Function.ASPX_System_FunctionGlobal, which must also be set.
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
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode only forward their arguments; all of the encoding logic sits
    ''' in ASPX_System_FunctionGlobal.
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
    ''' This is the only wrapper shown that routes through ASPX_System_FunctionSystem rather than
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' Routed through the admin helper rather than the connection helper, so it depends on
    ''' ASPX_System_CheckAdmin being set.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

	''' <summary>
	''' Saves the vote edit form of _System_VoteEdit: the title and style of the vote id and each of
	''' its options' title and count (dscount); then back to that form.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' Only these three are locals. title, style, dscount, i and rs are page-level fields or
		' helper-backed properties, and they keep their last values after the routine ends.
		Dim cmd, id, optionid
		' Val reads leading digits and stops at the first non-numeric character: "12abc" gives 12,
		' and an empty or missing field gives 0. An id of 0 makes the update and the option query
		' below run with id 0.
		id = Val(Request.Form("id"))
		' Trim turns a missing form field (Nothing) into an empty string, so an absent title and a
		' blank title both reach the check below as "".
		title = Trim(Request.Form("title"))
		' Same Val parsing as id: a non-numeric style becomes 0, and digits in front of other text
		' are kept.
		style = Val(Request.Form("style"))
		' The test runs on the trimmed value, so a title made only of spaces counts as empty. The
		' message text is passed to MessageError unchanged.
		If title = "" Then MessageError("请填写投票标题。")
		' The connection must be open before the first command runs, and it stays open for the
		' whole sequence of updates until CloseConn.
		OpenConn()
		' Parameters carry the posted values, so quotes in the title go to the database as data
		' and are not inserted into the SQL text.
		cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Vote SET title=@title, style=@style WHERE id=@id", conn)
		cmd.Parameters.AddWithValue("@title", title)
		cmd.Parameters.AddWithValue("@style", style)
		cmd.Parameters.AddWithValue("@id", id)
		cmd.ExecuteNonQuery()
		' Asks for the ids of this vote's options only. The save loop then looks up form fields by
		' these ids, so options that belong to other votes are never touched even if matching
		' fields are posted.
		cmd = New MySqlConnector.MySqlCommand("SELECT id FROM HtmlShop_VoteOption WHERE voteid=@id", conn)
		cmd.Parameters.AddWithValue("@id", id)
		' The option ids are read into a DataTable before the loop starts. This means the
		' per-option UPDATEs run on the same connection without a data reader still reading from
		' it.
		rs = New System.Data.DataTable()
		' DataTable.Load reads the whole result into rs; with no options the table has zero rows
		' and the loop body never runs.
		rs.Load(cmd.ExecuteReader())
		' With Option Strict Off, rs.Rows and the row indexing are bound at run time. For three
		' options, i runs 0, 1, 2.
		For i = 0 To rs.Rows.Count - 1
			optionid = rs.Rows(i)("id")
			' Field names are built from the option id. For option id 7 the form must post
			' "OptionTitle7" and "dscount7"; a missing field leaves a blank title. This also
			' overwrites the page's title field, so after the loop it holds the last option's
			' title and not the vote's.
			title = Trim(Request.Form("OptionTitle" & optionid))
			' Parsed like id: for option 7, a posted "15" stores 15, while a missing or
			' non-numeric "dscount7" stores 0.
			dscount = Val(Request.Form("dscount" & optionid))
			' A new command is built for each option, so no parameters carry over from one option
			' to the next. Each row is updated by its own id.
			cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_VoteOption SET title=@title, dscount=@dscount WHERE id=@id", conn)
			cmd.Parameters.AddWithValue("@title", title)
			cmd.Parameters.AddWithValue("@dscount", dscount)
			cmd.Parameters.AddWithValue("@id", optionid)
			cmd.ExecuteNonQuery()
		Next
		' Closed before the redirect, so the connection is released on the normal path once every
		' option has been saved.
		CloseConn()
		' id is the number from Val, so the query string holds only digits. For example, a posted
		' id of "5" redirects to _System_VoteEdit.aspx?id=5.
		Response.Redirect("_System_VoteEdit.aspx?id=" & id)
	End Sub

End Class
