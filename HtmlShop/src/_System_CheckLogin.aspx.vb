Partial Public Class _System_CheckLogin
	Inherits System.Web.UI.Page
#Region "公共引用变量"
''' <summary>
''' Apart from a few fields and constants, almost every member of this page forwards to one of three
''' helpers (Conn, MD5, SystemConfig) built in HtmlShop_InitIncludeFiles. Each forwarded member
''' therefore works only between that call and HtmlShop_UnloadIncludeFiles. This field is Nothing
''' until Page_Load sets it to the page itself, and all three helpers receive this same reference.
''' </summary>
Public HtmlShop_Host_Class_Object As Object

	''' <summary>
	''' Declared without As, so each field is Object and late-bound. These fields and the untyped
	''' properties below compile only with Option Strict off.
	''' </summary>
	Public mSql, mUserName, mPassword, AdminLoginCode, mIPInfo, SytavexShopXML, temp, t

	''' <summary>
	''' Each helper is created, handed the host reference, and only then asked to initialise itself,
	''' so its own start-up can already reach back to this page. A second call builds fresh helpers
	''' and drops the references to the earlier ones without running their unload step.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		' Conn is built before MD5 and SystemConfig. Each helper holds this page as its host, so
		' during its own start-up a helper can use page members that forward to a helper built
		' earlier in this sequence. A member that forwards to a helper built later still finds
		' Nothing there and throws. Keep this order if one helper's initialisation depends on
		' another.
		ASPX_System_Conn = New _System_Conn()
		ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' Each of the three blocks creates the helper, attaches the host and then initialises it.
		' A new helper added here needs all three steps, plus a matching Shadows field for its
		' forwarded members to go through.
		ASPX_System_MD5 = New _System_MD5()
		ASPX_System_MD5.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		Call ASPX_System_MD5.HtmlShop_InitIncludeFiles()
		' SystemConfig comes last. By the time its HtmlShop_InitIncludeFiles runs, the page's Conn
		' and MD5 forwards, such as OpenConn or MD5, already reach live helpers.
		ASPX_System_SystemConfig = New _System_SystemConfig()
		ASPX_System_SystemConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		Call ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles()
	End Sub

	''' <summary>
	''' Unloads in the same order the helpers were built and clears each field. After this, every
	''' forwarded property and method in this class dereferences Nothing and throws
	''' NullReferenceException, so it must run only once the page is done with them. Calling it
	''' before HtmlShop_InitIncludeFiles, or calling it twice, throws for the same reason.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		' Each unload is followed at once by clearing its field. If one helper's unload throws,
		' the helpers after it are neither unloaded nor cleared, while the earlier ones are
		' already Nothing, so the page is left half torn down.
		Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn = Nothing
		' Conn is already Nothing here. If the MD5 or SystemConfig unload reaches back through the
		' host to a Conn-forwarded member, that call throws.
		Call ASPX_System_MD5.HtmlShop_UnloadIncludeFiles()
		ASPX_System_MD5 = Nothing
		Call ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles()
		ASPX_System_SystemConfig = Nothing
	End Sub

	''' <summary>
	''' Order matters here. The host reference is set before the helpers are built because each
	''' helper copies it during HtmlShop_InitIncludeFiles. If these two calls were swapped, every
	''' helper would receive Nothing. HtmlShop_Page_Init runs last, so the page's own start-up step
	''' can already use every forwarded member below.
	''' </summary>
	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		HtmlShop_Host_Class_Object = Me
		Call HtmlShop_InitIncludeFiles()
		' Page_Load runs on every request, GET or POST. HtmlShop_Page_Init decides from the posted
		' Action field whether to try a login or only render the form. On a successful login it
		' redirects, so anything added after this call would not run in that case.
		Call HtmlShop_Page_Init()
	End Sub

	Public Const QShopWebCode0 = ""
	Public Const QShopWebCode1 = ""
#End Region

#Region "封装Conn模块"
	''' <summary>
	''' Nothing until HtmlShop_InitIncludeFiles runs, and Nothing again after
	''' HtmlShop_UnloadIncludeFiles. Every member in this region reads or writes through it, and
	''' none of them checks for Nothing. Declared Shadows, so it hides, rather than overrides, any
	''' inherited member of the same name.
	''' </summary>
	Public Shadows ASPX_System_Conn As _System_Conn
	''' <summary>
	''' None of these properties keeps a value of its own. Get reads the helper's current value and
	''' Set writes straight into the helper. A change made here is seen by any other code holding
	''' the same helper, and a change made in the helper shows up here. With no As clause, each
	''' property is Object.
	''' </summary>
	Public Property conn()
		Get
			' The login's SELECT and UPDATE commands are bound to whatever this returns when each
			' command is constructed. The helper must therefore already hold its connection object
			' at that point.
			conn = ASPX_System_Conn.conn
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.conn = Value
		End Set
	End Property
	Public Property connstr()
		Get
			connstr = ASPX_System_Conn.connstr
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.connstr = Value
		End Set
	End Property
	Public Property db()
		Get
			db = ASPX_System_Conn.db
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.db = Value
		End Set
	End Property
	''' <summary>
	''' HtmlShop_Page_Init assigns a new DataTable to rs. Through this setter that replaces the Conn
	''' helper's own rs, so helper code that later reads its rs sees the login result table instead
	''' of its earlier value.
	''' </summary>
	Public Property rs()
		Get
			rs = ASPX_System_Conn.rs
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.rs = Value
		End Set
	End Property
	Public Property rs1()
		Get
			rs1 = ASPX_System_Conn.rs1
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.rs1 = Value
		End Set
	End Property
	Public Property rs2()
		Get
			rs2 = ASPX_System_Conn.rs2
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.rs2 = Value
		End Set
	End Property
	''' <summary>
	''' Distinct from the page's own mSql field declared above. sql forwards to the Conn helper,
	''' while mSql belongs only to this page, so setting one never changes the other.
	''' </summary>
	Public Property sql()
		Get
			sql = ASPX_System_Conn.sql
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.sql = Value
		End Set
	End Property
	Public Property g_Key()
		Get
			g_Key = ASPX_System_Conn.g_Key
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.g_Key = Value
		End Set
	End Property
	Public Property ProPrice()
		Get
			ProPrice = ASPX_System_Conn.ProPrice
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ProPrice = Value
		End Set
	End Property
	''' <summary>
	''' From here on, the settings sit two levels further down, on
	''' ASPX_System_Function.ASPX_System_Const of the Conn helper. Each access walks that whole
	''' chain. It therefore fails if either nested object is Nothing, not only when the Conn helper
	''' is.
	''' </summary>
	Public Property IsSqlDataBase()
		Get
			IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
		End Set
	End Property
	Public Property DEF_FSOname()
		Get
			DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
		End Set
	End Property
	Public Property DEF_SQLserver()
		Get
			DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
		End Set
	End Property
	Public Property DEF_SQLdatabase()
		Get
			DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
		End Set
	End Property
	Public Property DEF_SQLusername()
		Get
			DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
		End Set
	End Property
	Public Property DEF_SQLpassword()
		Get
			DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
		End Set
	End Property
	Public Property DEF_ShopDatabase()
		Get
			DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
		End Set
	End Property
	Public Property DEF_QShopWebKey()
		Get
			DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
		End Set
	End Property
	Public Property DEF_KeyID()
		Get
			DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
		End Set
	End Property
	''' <summary>
	''' HtmlShop_Page_Init reads this twice per request. One read decides whether the posted site
	''' manage code is checked, and the other decides whether the form shows its input. Both compare
	''' against the string "1", so any value that does not compare equal to "1" turns off the check
	''' and the field together.
	''' </summary>
	Public Property EnableSiteManageCode()
		Get
			EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
		End Set
	End Property
	''' <summary>
	''' The login compares the posted SiteManageCode field against this value. The match is exact,
	''' with no trimming on either side, and it applies only while EnableSiteManageCode is "1".
	''' </summary>
	Public Property SiteManageCode()
		Get
			SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
		End Set
	End Property
	Public Property weburl()
		Get
			weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
		End Set
	End Property
	Public Property HomePage()
		Get
			HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
		End Set
	End Property
	Public Property HTMLname()
		Get
			HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
		End Set
	End Property
	Public Property TemplateON()
		Get
			TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
		End Set
	End Property
	Public Property GradeName()
		Get
			GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
		End Set
	End Property
	Public Property PriceName()
		Get
			PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
		End Set
	End Property
	Public Property Magazine()
		Get
			Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
		End Set
	End Property
	Public Property Discount0()
		Get
			Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
		End Set
	End Property
	Public Property PriceNo0()
		Get
			PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
		End Set
	End Property
	Public Property PriceShow0()
		Get
			PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
		End Set
	End Property
	Public Property SP()
		Get
			SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
		End Set
	End Property
	Public Property epaymin()
		Get
			epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
		End Set
	End Property
	Public Property DepositOutMin()
		Get
			DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
		End Set
	End Property
	Public Property epay_key()
		Get
			epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
		End Set
	End Property
	Public Property epay_v_mid()
		Get
			epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
		End Set
	End Property
	Public Property alipay_key()
		Get
			alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
		End Set
	End Property
	Public Property alipay_email()
		Get
			alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
		End Set
	End Property
	Public Property alipay_yck()
		Get
			alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
		End Set
	End Property
	Public Property alipay_partner()
		Get
			alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
		End Set
	End Property
	Public Property HDFKcity()
		Get
			HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
		End Set
	End Property
	Public Property HDFKcityAll()
		Get
			HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
		End Set
	End Property
	Public Property lookpage()
		Get
			lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
		End Set
	End Property
	Public Property looknewspage()
		Get
			looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
		End Set
	End Property
	Public Property PnoNews()
		Get
			PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
		End Set
	End Property
	Public Property ClassSeoFolder()
		Get
			ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
		End Set
	End Property
	Public Property ProductFolder()
		Get
			ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
		End Set
	End Property
	Public Property NewFolder()
		Get
			NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
		End Set
	End Property
	Public Property OtherHtmlName()
		Get
			OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
		End Set
	End Property
	Public Property NewProHtmlName()
		Get
			NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
		End Set
	End Property
	Public Property ClassSeoISPY()
		Get
			ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
		End Set
	End Property
	Public Property ClassSeoOK()
		Get
			ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
		End Set
	End Property
	Public Property LookPic()
		Get
			LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
		End Set
	End Property
	Public Property LookPicture()
		Get
			LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
		End Set
	End Property
	Public Property OtherPicw()
		Get
			OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
		End Set
	End Property
	Public Property OtherPich()
		Get
			OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
		End Set
	End Property
	''' <summary>
	''' These cookie and session settings come from ASPX_System_SetCookies on the Conn helper rather
	''' than from ASPX_System_Const. Each chain must be in place for its own group of properties.
	''' </summary>
	Public Property MyHost()
		Get
			MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
		End Set
	End Property
	Public Property DEF_shopCookies()
		Get
			DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
		End Set
	End Property
	Public Property DEF_CartCookies()
		Get
			DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
		End Set
	End Property
	Public Property DEF_shopsession()
		Get
			DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
		End Set
	End Property
	Public Property DEF_CommendCookies()
		Get
			DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
		End Set
	End Property
	Public Property DEF_HitCookies()
		Get
			DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
		End Set
	End Property
	Public Property DEF_POPerCookies()
		Get
			DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
		End Set
	End Property
	Public Property DEF_BrowseCookies()
		Get
			DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
		End Set
	End Property
	Public Property servName()
		Get
			servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
		End Set
	End Property
	Public Property Csbefore()
		Get
			Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
		End Set
	End Property
	''' <summary>
	''' This is the name of the one cookie that holds the four subkeys the login writes:
	''' AdminUserName, AdminLoginCount, AdminUserFlag and AdminLoginCode. The name is read from the
	''' helper at write time, so any code that reads these subkeys back must use the same helper
	''' value.
	''' </summary>
	Public Property DEF_AdminCookies()
		Get
			DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
		End Set
	End Property
	''' <summary>
	''' A successful login stores the cleaned admin name in session under this key.
	''' </summary>
	Public Property DEF_Adminsession()
		Get
			DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
		End Set
	End Property
	''' <summary>
	''' A successful login stores the flag column of the matched admin row in session under this
	''' key.
	''' </summary>
	Public Property DEF_Adminrank()
		Get
			DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
		End Set
	End Property
	Public Property DEF_tempCookies()
		Get
			DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
		End Get
		Set(ByVal Value)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
		End Set
	End Property
	''' <summary>
	''' Forwards only. Nothing on this page tracks whether the connection is open, and both calls
	''' throw if the Conn helper is Nothing.
	''' </summary>
	Public Sub OpenConn()
		Call ASPX_System_Conn.OpenConn()
	End Sub
	Public Sub CloseConn()
		Call ASPX_System_Conn.CloseConn()
	End Sub
	Public Function CheckSytavexHtmlShop()
		CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
	''' <summary>
	''' Parameters stay ByRef all the way through, so if the helper assigns to an argument, the
	''' caller's own variable changes too. When the caller passes a property, VB copies it in and
	''' writes it back after the call returns. When it passes a constant or an expression, only a
	''' temporary changes.
	''' </summary>
	Public Function Checkfile(ByRef Filepath)
		Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
	End Function
	Public Function ReadText(ByRef Fileurl, ByRef Charset)
		ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
	End Function
	Public Function ReplaceBadChar(ByRef strChar)
		ReplaceBadChar = ASPX_System_Conn.ASPX_System_Function.ReplaceBadChar(strChar)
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
	''' SafeRequest and the functions after it live one level deeper, on ASPX_System_FunctionGlobal.
	''' They need that object as well as the Conn helper and ASPX_System_Function.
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
	''' <summary>
	''' The login calls this with 8 to make AdminLoginCode. Whatever the helper returns is stored
	''' unchanged in the admin cookie, and a new value is drawn on every successful login.
	''' </summary>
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
	''' The only forward to ASPX_System_FunctionSystem, so it needs that object to exist under
	''' ASPX_System_Function.
	''' </summary>
	Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
		GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
	End Function
#End Region

#Region "封装MD5模块"
	''' <summary>
	''' Nothing until HtmlShop_InitIncludeFiles builds it and again after unload. The MD5 members
	''' below all dereference it without a check.
	''' </summary>
	Public Shadows ASPX_System_MD5 As _System_MD5
	''' <summary>
	''' Declared here rather than forwarded, so these constants are independent of anything the MD5
	''' helper holds. They must stay consistent with each other: 4 bytes per word × 8 bits per byte
	''' = 32 bits per word.
	''' </summary>
	Public Const BITS_TO_A_BYTE = 8
	Public Const BYTES_TO_A_WORD = 4
	Public Const BITS_TO_A_WORD = 32
	''' <summary>
	''' Not copies: reading or assigning m_lOnBits and m_l2Power here touches the MD5 helper's own
	''' members directly.
	''' </summary>
	Public Property m_lOnBits()
		Get
			m_lOnBits = ASPX_System_MD5.m_lOnBits
		End Get
		Set(ByVal Value)
			ASPX_System_MD5.m_lOnBits = Value
		End Set
	End Property
	Public Property m_l2Power()
		Get
			m_l2Power = ASPX_System_MD5.m_l2Power
		End Get
		Set(ByVal Value)
			ASPX_System_MD5.m_l2Power = Value
		End Set
	End Property

	''' <summary>
	''' These are Subs and return nothing. Any result reaches the caller only through the ByRef
	''' arguments, which pass straight through to the MD5 helper.
	''' </summary>
	Public Sub md5_FF(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
		Call ASPX_System_MD5.md5_FF(a, b, c, d, x, s, ac)
	End Sub
	Public Sub md5_GG(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
		Call ASPX_System_MD5.md5_GG(a, b, c, d, x, s, ac)
	End Sub
	Public Sub md5_HH(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
		Call ASPX_System_MD5.md5_HH(a, b, c, d, x, s, ac)
	End Sub
	Public Sub md5_II(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
		Call ASPX_System_MD5.md5_II(a, b, c, d, x, s, ac)
	End Sub
	Public Function LShift(ByRef lValue, ByRef iShiftBits)
		LShift = ASPX_System_MD5.LShift(lValue, iShiftBits)
	End Function
	Public Function RShift(ByRef lValue, ByRef iShiftBits)
		RShift = ASPX_System_MD5.RShift(lValue, iShiftBits)
	End Function
	Public Function RotateLeft(ByRef lValue, ByRef iShiftBits)
		RotateLeft = ASPX_System_MD5.RotateLeft(lValue, iShiftBits)
	End Function
	Public Function AddUnsigned(ByRef lX, ByRef lY)
		AddUnsigned = ASPX_System_MD5.AddUnsigned(lX, lY)
	End Function
	Public Function md5_F(ByRef x, ByRef y, ByRef z)
		md5_F = ASPX_System_MD5.md5_F(x, y, z)
	End Function
	Public Function md5_G(ByRef x, ByRef y, ByRef z)
		md5_G = ASPX_System_MD5.md5_G(x, y, z)
	End Function
	Public Function md5_H(ByRef x, ByRef y, ByRef z)
		md5_H = ASPX_System_MD5.md5_H(x, y, z)
	End Function
	Public Function md5_I(ByRef x, ByRef y, ByRef z)
		md5_I = ASPX_System_MD5.md5_I(x, y, z)
	End Function
	Public Function ConvertToWordArray(ByRef sMessage)
		ConvertToWordArray = ASPX_System_MD5.ConvertToWordArray(sMessage)
	End Function
	Public Function WordToHex(ByRef lValue)
		WordToHex = ASPX_System_MD5.WordToHex(lValue)
	End Function
	''' <summary>
	''' The page can call this entry point or any single step above. Every call still goes through
	''' the one MD5 helper instance.
	''' </summary>
	Public Function MD5(ByRef sMessage)
		' The login passes the raw posted password here and binds the result as @password. The SQL
		' compares that value directly with the stored column, so a row matches only if its
		' password column holds this function's output for the same password.
		MD5 = ASPX_System_MD5.MD5(sMessage)
	End Function
#End Region

#Region "封装SystemConfig模块"
	''' <summary>
	''' Same lifetime as the other helpers: set in HtmlShop_InitIncludeFiles, cleared in
	''' HtmlShop_UnloadIncludeFiles, and unchecked in between.
	''' </summary>
	Public Shadows ASPX_System_SystemConfig As _System_SystemConfig

	''' <summary>
	''' Unlike the Conn-side settings above, these properties sit directly on the SystemConfig
	''' helper, one level down. They need only ASPX_System_SystemConfig to be set, not any nested
	''' object.
	''' </summary>
	Public Property StyleCss()
		Get
			StyleCss = ASPX_System_SystemConfig.StyleCss
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.StyleCss = Value
		End Set
	End Property
	Public Property StylePath()
		Get
			StylePath = ASPX_System_SystemConfig.StylePath
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.StylePath = Value
		End Set
	End Property
	Public Property CssFileName()
		Get
			CssFileName = ASPX_System_SystemConfig.CssFileName
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.CssFileName = Value
		End Set
	End Property
	Public Property MainColor()
		Get
			MainColor = ASPX_System_SystemConfig.MainColor
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MainColor = Value
		End Set
	End Property
	Public Property MainPic()
		Get
			MainPic = ASPX_System_SystemConfig.MainPic
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MainPic = Value
		End Set
	End Property
	''' <summary>
	''' Any assignment to i anywhere in this page writes into the SystemConfig helper, not into a
	''' field of the page. Likewise, anything that changes the helper's i changes what the page
	''' reads here.
	''' </summary>
	Public Property i()
		Get
			i = ASPX_System_SystemConfig.i
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.i = Value
		End Set
	End Property
	Public Property StyleMain()
		Get
			StyleMain = ASPX_System_SystemConfig.StyleMain
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.StyleMain = Value
		End Set
	End Property
	Public Property PictureSize()
		Get
			PictureSize = ASPX_System_SystemConfig.PictureSize
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.PictureSize = Value
		End Set
	End Property
	Public Property MainWidth()
		Get
			MainWidth = ASPX_System_SystemConfig.MainWidth
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MainWidth = Value
		End Set
	End Property
	Public Property WebName()
		Get
			WebName = ASPX_System_SystemConfig.WebName
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebName = Value
		End Set
	End Property
	Public Property WebDomain()
		Get
			WebDomain = ASPX_System_SystemConfig.WebDomain
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebDomain = Value
		End Set
	End Property
	Public Property WebContact()
		Get
			WebContact = ASPX_System_SystemConfig.WebContact
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebContact = Value
		End Set
	End Property
	Public Property WebLogo()
		Get
			WebLogo = ASPX_System_SystemConfig.WebLogo
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebLogo = Value
		End Set
	End Property
	Public Property WebBannerHTML()
		Get
			WebBannerHTML = ASPX_System_SystemConfig.WebBannerHTML
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebBannerHTML = Value
		End Set
	End Property
	Public Property WebNotify()
		Get
			WebNotify = ASPX_System_SystemConfig.WebNotify
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.WebNotify = Value
		End Set
	End Property
	Public Property OPTsearch()
		Get
			OPTsearch = ASPX_System_SystemConfig.OPTsearch
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.OPTsearch = Value
		End Set
	End Property
	Public Property RegMsg()
		Get
			RegMsg = ASPX_System_SystemConfig.RegMsg
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.RegMsg = Value
		End Set
	End Property
	Public Property MemShop()
		Get
			MemShop = ASPX_System_SystemConfig.MemShop
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MemShop = Value
		End Set
	End Property
	Public Property orderbyPRO()
		Get
			orderbyPRO = ASPX_System_SystemConfig.orderbyPRO
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.orderbyPRO = Value
		End Set
	End Property
	Public Property RegScore()
		Get
			RegScore = ASPX_System_SystemConfig.RegScore
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.RegScore = Value
		End Set
	End Property
	Public Property RecScore()
		Get
			RecScore = ASPX_System_SystemConfig.RecScore
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.RecScore = Value
		End Set
	End Property
	Public Property Score2Desposit()
		Get
			Score2Desposit = ASPX_System_SystemConfig.Score2Desposit
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.Score2Desposit = Value
		End Set
	End Property
	Public Property DeliveryMin()
		Get
			DeliveryMin = ASPX_System_SystemConfig.DeliveryMin
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.DeliveryMin = Value
		End Set
	End Property
	Public Property Score2VIP()
		Get
			Score2VIP = ASPX_System_SystemConfig.Score2VIP
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.Score2VIP = Value
		End Set
	End Property
	Public Property DFneedFee()
		Get
			DFneedFee = ASPX_System_SystemConfig.DFneedFee
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.DFneedFee = Value
		End Set
	End Property
	Public Property Income2Desposit()
		Get
			Income2Desposit = ASPX_System_SystemConfig.Income2Desposit
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.Income2Desposit = Value
		End Set
	End Property
	Public Property RegNeedPass()
		Get
			RegNeedPass = ASPX_System_SystemConfig.RegNeedPass
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.RegNeedPass = Value
		End Set
	End Property
	Public Property RegPassTimes()
		Get
			RegPassTimes = ASPX_System_SystemConfig.RegPassTimes
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.RegPassTimes = Value
		End Set
	End Property
	Public Property ExitTimes()
		Get
			ExitTimes = ASPX_System_SystemConfig.ExitTimes
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.ExitTimes = Value
		End Set
	End Property
	Public Property NewProDate()
		Get
			NewProDate = ASPX_System_SystemConfig.NewProDate
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.NewProDate = Value
		End Set
	End Property
	Public Property MailSMTP()
		Get
			MailSMTP = ASPX_System_SystemConfig.MailSMTP
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MailSMTP = Value
		End Set
	End Property
	Public Property MailName()
		Get
			MailName = ASPX_System_SystemConfig.MailName
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MailName = Value
		End Set
	End Property
	Public Property MailPWD()
		Get
			MailPWD = ASPX_System_SystemConfig.MailPWD
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MailPWD = Value
		End Set
	End Property
	Public Property MailSign()
		Get
			MailSign = ASPX_System_SystemConfig.MailSign
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MailSign = Value
		End Set
	End Property
	Public Property MailType()
		Get
			MailType = ASPX_System_SystemConfig.MailType
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MailType = Value
		End Set
	End Property
	Public Property OtherSet()
		Get
			OtherSet = ASPX_System_SystemConfig.OtherSet
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.OtherSet = Value
		End Set
	End Property
	Public Property GBookEditTerm()
		Get
			GBookEditTerm = ASPX_System_SystemConfig.GBookEditTerm
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.GBookEditTerm = Value
		End Set
	End Property
	Public Property MsgSet()
		Get
			MsgSet = ASPX_System_SystemConfig.MsgSet
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MsgSet = Value
		End Set
	End Property
	''' <summary>
	''' Same as i above: j lives on the SystemConfig helper, so page code that uses j shares that
	''' value with the helper.
	''' </summary>
	Public Property j()
		Get
			j = ASPX_System_SystemConfig.j
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.j = Value
		End Set
	End Property
	Public Property MsgSubject()
		Get
			MsgSubject = ASPX_System_SystemConfig.MsgSubject
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.MsgSubject = Value
		End Set
	End Property
	Public Property HTMLon()
		Get
			HTMLon = ASPX_System_SystemConfig.HTMLon
		End Get
		Set(ByVal Value)
			ASPX_System_SystemConfig.HTMLon = Value
		End Set
	End Property
#End Region

	''' <summary>
	''' The login form and its check: the admin's name, the MD5 of the password, the check code
	''' and, where EnableSiteManageCode is 1, the site manage code. A good login sets the admin
	''' session and cookie, counts the login, keeps the IP and goes to the admin frame.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' temp starts empty on each request. A failed check below puts one fixed message in it,
		' and the render step prints the message paragraph only when temp is non-empty, so a plain
		' GET shows the form with no message.
		temp = ""
		' Only a post that carries the hidden Action field with the value Login, as the form below
		' sends, attempts a login. Any other request, including a first visit, goes straight to
		' rendering.
		If Request.Form("Action") = "Login" Then
			' Trim strips leading and trailing spaces from the name only. The password on the next
			' line is used exactly as posted, so spaces in it count.
			mUserName = ReplaceBadChar(Trim(Request.Form("UserName")))
			mPassword = Request.Form("Password")
			' The expected check code is read and removed from session before any test runs, so
			' each stored code serves one attempt only. A second post with the same code finds no
			' session value and fails, even if the first attempt failed for another reason, such
			' as an empty password.
			t = Session("CheckCode")
			Session.Remove("CheckCode")
			' The checks run in a fixed order and stop at the first failure: empty fields, then
			' check code, then site manage code, then the database. The database is touched only
			' when every earlier check passes. Or evaluates both sides here, which does no harm
			' because neither side has effects.
			If mUserName = "" Or mPassword = "" Then
				temp = "请输入管理员名称和密码。"
			ElseIf t = "" Or Request.Form("CheckCode") <> t Then
				temp = "验证码错误。"
			ElseIf EnableSiteManageCode = "1" And Request.Form("SiteManageCode") <> SiteManageCode Then
				temp = "管理认证码错误。"
			Else
				' The connection is opened before either command is built and run. Each of the two
				' branches after the query closes it again: the failure branch at once, and the
				' success branch after its update.
				OpenConn()
				' Name and password are bound as parameters, so their text never becomes part of
				' the SQL statement. A row comes back only when both username and password match.
				' Only flag and LoginCount are selected, because the session and cookie writes
				' below use nothing else.
				mSql = New MySqlConnector.MySqlCommand("SELECT flag, LoginCount FROM HtmlShop_Admin WHERE username=@name AND password=@password", conn)
				' AddWithValue infers each parameter's type from the value given. Here those
				' values are the string from ReplaceBadChar and whatever MD5 returns.
				mSql.Parameters.AddWithValue("@name", mUserName)
				mSql.Parameters.AddWithValue("@password", MD5(mPassword))
				' rs goes through the forwarding property, so the table lands on the Conn helper.
				' Load copies the matching rows into memory, which is why rs.Rows can still be
				' read after CloseConn runs in the success branch.
				rs = New System.Data.DataTable()
				rs.Load(mSql.ExecuteReader())
				' No row means the name or the password is wrong. One message covers both cases,
				' so the page does not say which part failed. The connection is closed here
				' because this branch falls through to rendering the form rather than redirecting.
				If rs.Rows.Count = 0 Then
					temp = "管理员名称或密码错误。"
					CloseConn()
				Else
					' UserHostAddress is the address of the immediate client as the web server
					' sees it. That address is stored as the admin's LastLoginIP.
					mIPInfo = Request.UserHostAddress
					AdminLoginCode = GetRandNum(8)
					' The update is keyed by name only. It increments LoginCount in SQL rather
					' than writing back the value read earlier, and LastLoginTime takes the
					' database server's NOW(), not the web server's clock.
					mSql = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Admin SET LoginCount=LoginCount+1, LastLoginIP=@ip, LastLoginTime=NOW() WHERE username=@name", conn)
					mSql.Parameters.AddWithValue("@ip", mIPInfo)
					' @name is the same cleaned name bound in the SELECT, so the update targets
					' the admin just matched.
					mSql.Parameters.AddWithValue("@name", mUserName)
					mSql.ExecuteNonQuery()
					' The connection is closed before the session and cookie writes and the
					' redirect. Everything after this line reads from the in-memory rs table, not
					' from the database.
					CloseConn()
					' Both session key names come from the Conn helper's cookie settings. The rank
					' stored next is the raw flag value from the row, with whatever type the data
					' reader gave it.
					Session(DEF_Adminsession) = mUserName
					Session(DEF_Adminrank) = rs.Rows(0)("flag")
					' All four values are subkeys of one cookie. No Expires is set, so browsers
					' keep the cookie only for the browsing session.
					Response.Cookies(DEF_AdminCookies)("AdminUserName") = mUserName
					' LoginCount was read before the update, so adding 1 here matches the value
					' now stored. For example, if the row held 5, the UPDATE made it 6, and the
					' cookie gets 6. The addition is late-bound on an Object, so the column's
					' numeric type decides the result's type.
					Response.Cookies(DEF_AdminCookies)("AdminLoginCount") = rs.Rows(0)("LoginCount") + 1
					Response.Cookies(DEF_AdminCookies)("AdminUserFlag") = rs.Rows(0)("flag")
					Response.Cookies(DEF_AdminCookies)("AdminLoginCode") = AdminLoginCode
					' Response.Redirect with a single argument ends the response. After a
					' successful login, none of the form HTML below is written.
					Response.Redirect("Index.aspx")
				End If
			End If
		End If
		' The script breaks out of frames: if this page loads inside a frame, the top window
		' navigates to it. Together with target="_top" on the form, this keeps the login page
		' filling the whole window.
		Response.Write("<html><head><meta charset=""utf-8""><title>管理员登录</title><script>if (top != self) top.location = self.location;</script></head><body><h3>管理员登录</h3>")
		' temp is written without HTML encoding. This works here because temp only ever holds ""
		' or one of the fixed messages assigned above.
		If temp <> "" Then Response.Write("<p class=""msg"">" & temp & "</p>")
		' The form posts back to this same page with Action=Login, which is the value the check at
		' the top looks for. The user name is HTML-encoded before it is echoed, so a failed
		' attempt keeps what was typed, while the password box is never refilled. The browser
		' fetches the check code image as a separate request.
		Response.Write("<form method=""post"" action=""_System_CheckLogin.aspx"" target=""_top""><input type=""hidden"" name=""Action"" value=""Login"">" & _
			"<p>管理员：<input name=""UserName"" value=""" & Server.HtmlEncode(mUserName) & """></p><p>密　码：<input type=""password"" name=""Password""></p>" & _
			"<p>验证码：<input name=""CheckCode"" size=""4""> <img src=""System.CheckCode.aspx"" alt=""""></p>")
		' This uses the same test as the validation above, so the site manage code field appears
		' exactly when its value will be checked.
		If EnableSiteManageCode = "1" Then Response.Write("<p>认证码：<input type=""password"" name=""SiteManageCode""></p>")
		Response.Write("<p><input type=""submit"" value=""登录""></p></form></body></html>")
	End Sub
End Class
