' Renders an admin page that shows one member's record as an editable HTML form, written directly
' to the response. On load the page stores itself as the shared host object, builds a _System_Conn
' helper and a _System_CheckAdmin helper, and then renders. Nearly every other member forwards to
' those helpers or to objects nested inside _System_Conn, so code on this page can use the
' helpers' connection, settings, cookie names and utility functions as if they were its own.
' HtmlShop_InitIncludeFiles must run before any forwarding member is used, because each one
' dereferences ASPX_System_Conn or ASPX_System_CheckAdmin, which are Nothing until then.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_UserOperational
	Inherits System.Web.UI.Page

	''' <summary>
	''' Untyped, so it is Object. Page_Load sets it to this page, and HtmlShop_InitIncludeFiles
	''' copies it into each helper, so both helpers hold a reference to the same page instance.
	''' </summary>
	Public HtmlShop_Host_Class_Object

	''' <summary>
	''' None of these fields has an As clause, so each one is Object. HtmlShop_Page_Init fills
	''' userid, username, UserDinfo and UserAccount. The page-level fields are assigned during
	''' rendering and only read later in that same method.
	''' </summary>
	Public userid, username, UserIM
	Public UserDinfo, UserAccount, UserPrivate, i
	Public SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

	''' <summary>
	''' Both helper references stay Nothing until HtmlShop_InitIncludeFiles runs, and
	''' HtmlShop_UnloadIncludeFiles sets them back to Nothing. Any forwarding member used outside
	''' that window fails with a NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	Public ASPX_System_CheckAdmin As _System_CheckAdmin
	''' <summary>
	''' Builds the connection helper first and the admin-check helper second. Each helper gets the
	''' host reference before its own init call, so that init can already reach this page through
	''' it.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		ASPX_System_Conn = New _System_Conn
		' The host is assigned before HtmlShop_InitIncludeFiles is called on the helper. If the
		' two lines were swapped, the helper's init would see its host field still unset.
		ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		ASPX_System_CheckAdmin = New _System_CheckAdmin
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub

	''' <summary>
	''' Releases the helpers in the same order they were created: each one's own unload runs, then
	''' its reference is dropped. Calling this twice, or before init, dereferences Nothing on the
	''' first line.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn = Nothing
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin = Nothing
	End Sub

	''' <summary>
	''' The order matters. The host must be set before the helpers are built, because init copies it
	''' into them. The helpers must exist before HtmlShop_Page_Init runs, because rendering uses
	''' OpenConn, conn, rs, SP and MessageError, all of which forward to ASPX_System_Conn.
	''' </summary>
	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		HtmlShop_Host_Class_Object = Me
		HtmlShop_InitIncludeFiles()
		HtmlShop_Page_Init()
	End Sub

	''' <summary>
	''' These shared properties return an empty string on every call and read no helper state, so
	''' they work even before HtmlShop_InitIncludeFiles.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode0
		Get
			QShopWebCode0 = ""
		End Get
	End Property
	Public Shared ReadOnly Property QShopWebCode1
		Get
			QShopWebCode1 = ""
		End Get
	End Property

	''' <summary>
	''' The get and set both pass straight through to the connection helper, so the helper owns the
	''' value. Assigning here changes what the helper and anything else holding it will see. The
	''' same pattern holds for rs, rs1, rs2, sql, g_Key and ProPrice below.
	''' </summary>
	Property conn
		Get
			conn = ASPX_System_Conn.conn
		End Get
		Set
			ASPX_System_Conn.conn = value
		End Set
	End Property
	Property connstr
		Get
			connstr = ASPX_System_Conn.connstr
		End Get
		Set
			ASPX_System_Conn.connstr = value
		End Set
	End Property
	Property db
		Get
			db = ASPX_System_Conn.db
		End Get
		Set
			ASPX_System_Conn.db = value
		End Set
	End Property
	''' <summary>
	''' HtmlShop_Page_Init assigns a DataTable through this property, so the query result ends up
	''' stored on ASPX_System_Conn.rs rather than on the page.
	''' </summary>
	Property rs
		Get
			rs = ASPX_System_Conn.rs
		End Get
		Set
			ASPX_System_Conn.rs = value
		End Set
	End Property
	Property rs1
		Get
			rs1 = ASPX_System_Conn.rs1
		End Get
		Set
			ASPX_System_Conn.rs1 = value
		End Set
	End Property
	Property rs2
		Get
			rs2 = ASPX_System_Conn.rs2
		End Get
		Set
			ASPX_System_Conn.rs2 = value
		End Set
	End Property
	Property sql
		Get
			sql = ASPX_System_Conn.sql
		End Get
		Set
			ASPX_System_Conn.sql = value
		End Set
	End Property
	Property g_Key
		Get
			g_Key = ASPX_System_Conn.g_Key
		End Get
		Set
			ASPX_System_Conn.g_Key = value
		End Set
	End Property
	Property ProPrice
		Get
			ProPrice = ASPX_System_Conn.ProPrice
		End Get
		Set
			ASPX_System_Conn.ProPrice = value
		End Set
	End Property
	''' <summary>
	''' From here on, the settings properties reach two levels down, to the constants object inside
	''' the connection helper's function object. A value written through any of them is the single
	''' copy that the helpers read as well.
	''' </summary>
	Property IsSqlDataBase
		Get
			IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
		End Set
	End Property
	Property DEF_FSOname
		Get
			DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
		End Set
	End Property
	Property DEF_SQLserver
		Get
			DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
		End Set
	End Property
	Property DEF_SQLdatabase
		Get
			DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
		End Set
	End Property
	Property DEF_SQLusername
		Get
			DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
		End Set
	End Property
	Property DEF_SQLpassword
		Get
			DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
		End Set
	End Property
	Property DEF_ShopDatabase
		Get
			DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
		End Set
	End Property
	Property DEF_QShopWebKey
		Get
			DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
		End Set
	End Property
	Property DEF_KeyID
		Get
			DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
		End Set
	End Property
	Property EnableSiteManageCode
		Get
			EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
		End Set
	End Property
	Property SiteManageCode
		Get
			SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
		End Set
	End Property
	Property weburl
		Get
			weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
		End Set
	End Property
	Property HomePage
		Get
			HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
		End Set
	End Property
	Property HTMLname
		Get
			HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
		End Set
	End Property
	Property TemplateON
		Get
			TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
		End Set
	End Property
	Property GradeName
		Get
			GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
		End Set
	End Property
	Property PriceName
		Get
			PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
		End Set
	End Property
	Property Magazine
		Get
			Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
		End Set
	End Property
	Property Discount0
		Get
			Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
		End Set
	End Property
	Property PriceNo0
		Get
			PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
		End Set
	End Property
	Property PriceShow0
		Get
			PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
		End Set
	End Property
	''' <summary>
	''' HtmlShop_Page_Init reads this through the chain and places it directly before the deposit
	''' amount in the account line.
	''' </summary>
	Property SP
		Get
			SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
		End Set
	End Property
	Property epaymin
		Get
			epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
		End Set
	End Property
	Property DepositOutMin
		Get
			DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
		End Set
	End Property
	Property epay_key
		Get
			epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
		End Set
	End Property
	Property epay_v_mid
		Get
			epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
		End Set
	End Property
	Property alipay_key
		Get
			alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
		End Set
	End Property
	Property alipay_email
		Get
			alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
		End Set
	End Property
	Property alipay_yck
		Get
			alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
		End Set
	End Property
	Property alipay_partner
		Get
			alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
		End Set
	End Property
	Property HDFKcity
		Get
			HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
		End Set
	End Property
	Property HDFKcityAll
		Get
			HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
		End Set
	End Property
	Property lookpage
		Get
			lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
		End Set
	End Property
	Property looknewspage
		Get
			looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
		End Set
	End Property
	Property PnoNews
		Get
			PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
		End Set
	End Property
	Property ClassSeoFolder
		Get
			ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
		End Set
	End Property
	Property ProductFolder
		Get
			ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
		End Set
	End Property
	Property NewFolder
		Get
			NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
		End Set
	End Property
	Property OtherHtmlName
		Get
			OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
		End Set
	End Property
	Property NewProHtmlName
		Get
			NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
		End Set
	End Property
	Property ClassSeoISPY
		Get
			ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
		End Set
	End Property
	Property ClassSeoOK
		Get
			ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
		End Set
	End Property
	Property LookPic
		Get
			LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
		End Set
	End Property
	Property LookPicture
		Get
			LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
		End Set
	End Property
	Property OtherPicw
		Get
			OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
		End Set
	End Property
	Property OtherPich
		Get
			OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
		End Get
		Set
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
		End Set
	End Property
	''' <summary>
	''' The cookie and session name properties forward to the cookie-settings object held by the
	''' connection helper. Like the constants above, they store nothing on the page itself.
	''' </summary>
	Property MyHost
		Get
			MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
		End Set
	End Property
	Property DEF_shopCookies
		Get
			DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
		End Set
	End Property
	Property DEF_CartCookies
		Get
			DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
		End Set
	End Property
	Property DEF_shopsession
		Get
			DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
		End Set
	End Property
	Property DEF_CommendCookies
		Get
			DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
		End Set
	End Property
	Property DEF_HitCookies
		Get
			DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
		End Set
	End Property
	Property DEF_POPerCookies
		Get
			DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
		End Set
	End Property
	Property DEF_BrowseCookies
		Get
			DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
		End Set
	End Property
	Property servName
		Get
			servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.servName = value
		End Set
	End Property
	Property Csbefore
		Get
			Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
		End Set
	End Property
	Property DEF_AdminCookies
		Get
			DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
		End Set
	End Property
	Property DEF_Adminsession
		Get
			DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
		End Set
	End Property
	Property DEF_Adminrank
		Get
			DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
		End Set
	End Property
	Property DEF_tempCookies
		Get
			DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
		End Get
		Set
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
		End Set
	End Property
	''' <summary>
	''' These delegate to the connection helper. HtmlShop_Page_Init brackets its single query with
	''' OpenConn and CloseConn and uses conn in between.
	''' </summary>
	Sub OpenConn()
		ASPX_System_Conn.OpenConn()
	End Sub
	Sub CloseConn()
		ASPX_System_Conn.CloseConn()
	End Sub
	''' <summary>
	''' The functions from here to ReplaceBadChar are thin wrappers: each returns whatever the
	''' helper method returns. Parameters are declared ByRef and passed on unchanged, so if the
	''' target also takes them ByRef, an assignment inside the target reaches the caller's variable.
	''' </summary>
	Public Function CheckSytavexHtmlShop()
		CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
	Public Function Checkfile(ByRef Filepath)
		Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
	End Function
	Public Function ReadText(ByRef Fileurl, ByRef Charset)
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
	Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
		URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
	End Function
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
	''' This group forwards one level deeper than the functions above, to the global-function object
	''' nested in the connection helper's function object.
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
	''' This is the one forwarder that reaches the system-function object instead of the
	''' global-function object.
	''' </summary>
	Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
		GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
	End Function
	''' <summary>
	''' This is the only function forwarder that targets the admin-check helper rather than the
	''' connection helper, so it depends on ASPX_System_CheckAdmin having been initialised.
	''' </summary>
	Public Function ReplaceBadChar(ByRef strChar)
		ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
	End Function

	''' <summary>
	''' One member's details in a form posting to _System_SaveUser: contact, delivery info and the
	''' private notes, with the account shown and linked to its adjustment and log.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' All locals are untyped. cmd holds the query, k the member's row, n the loop index, and
		' contact the pairs of contact fields.
		Dim cmd, k, n, contact
		' The HttpRequest indexer looks the key up across the query string, form, cookies and
		' server variables. Any value that IsNumeric rejects becomes 0. For example, "abc" gives
		' 0, and an empty or missing value also gives 0.
		userid = Request("userid")
		If Not IsNumeric(userid) Then userid = 0
		' The connection is held open only for this one query. DataTable.Load copies the rows into
		' memory, so the table stays readable after CloseConn.
		OpenConn()
		' The id is sent as a named parameter instead of being spliced into the SQL text. CLng
		' converts the already-checked value and rounds fractions to the nearest even number:
		' "12.6" becomes 13 and "12.5" becomes 12.
		cmd = New MySqlConnector.MySqlCommand("SELECT * FROM HtmlShop_User WHERE userid=@id", conn)
		cmd.Parameters.AddWithValue("@id", CLng(userid))
		' Assigning rs goes through the forwarding property, so the new DataTable is stored on the
		' connection helper.
		rs = New System.Data.DataTable()
		' Load consumes the reader from ExecuteReader and fills the table with every column of the
		' matching rows.
		rs.Load(cmd.ExecuteReader())
		CloseConn()
		' An empty result, for instance when userid fell back to 0, sends the "member does not
		' exist" message through the helper's error function.
		If rs.Rows.Count = 0 Then MessageError("会员不存在。")
		' All later output reads from this first row, looking columns up by name through k.
		k = rs.Rows(0)
		' The name is used twice: HTML-encoded in the heading and URL-encoded in the
		' account-details link.
		username = k("username")
		' Each array lists pairs: the even index holds a column name, which is also used as the
		' input name, and the following odd index holds its label.
		' "RealName|真实姓名|email|E-mail|UserIM|聊天工具" splits into 6 entries, UBound 5.
		contact = Split("RealName|真实姓名|email|E-mail|UserIM|聊天工具", "|")
		' Follows the same pair layout, with 12 entries and UBound 11, so the loop below renders 6
		' delivery inputs.
		UserDinfo = Split("Dname|收货人|Dprovince|省份|Dcity|城市|Daddress|地址|Dpostcode|邮编|Dtel|电话", "|")
		' The form posts to _System_SaveUser.aspx with the hidden action Save and the member's id.
		' The password input is always rendered empty, and its label asks the admin to leave it
		' blank to keep the current password. Registration time is printed through ToString, while
		' the recommender is HTML-encoded.
		Response.Write("<html><head><meta charset=""utf-8""><title>会员资料</title></head><body><h3>会员资料：" & Server.HtmlEncode(username) & "</h3>" & _
			"<form method=""post"" action=""_System_SaveUser.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Save""><input type=""hidden"" name=""userid"" value=""" & k("userid") & """>" & _
			"<p>注册时间：" & k("RegTime").ToString() & " 推荐人：" & Server.HtmlEncode(k("Recommender")) & "</p><h4>联系方式</h4><p>新密码 <input type=""password"" name=""password""> （不修改请留空）</p>")
		' Step 2 visits only the even indexes, so with UBound 5, n takes the values 0, 2 and 4,
		' and contact(n + 1) supplies each label. Because every input is named after its column,
		' the posted field names match the column names. HtmlEncode also escapes double quotes, so
		' a stored value containing " cannot close the value attribute early.
		For n = 0 To UBound(contact) Step 2
			Response.Write("<p>" & contact(n + 1) & " <input name=""" & contact(n) & """ value=""" & Server.HtmlEncode(k(contact(n))) & """></p>")
		Next
		Response.Write("<h4>收货信息</h4>")
		' With UBound 11, n runs 0, 2, 4, 6, 8, 10, producing inputs named Dname through Dtel.
		' Each is pre-filled from the column of the same name and encoded the same way as the
		' contact fields.
		For n = 0 To UBound(UserDinfo) Step 2
			Response.Write("<p>" & UserDinfo(n + 1) & " <input name=""" & UserDinfo(n) & """ value=""" & Server.HtmlEncode(k(UserDinfo(n))) & """></p>")
		Next
		' The account figures are shown as plain text and are not form fields, so saving this form
		' cannot change them. Changes go through the three links instead: the adjustment page and
		' the referred-members page are keyed by numeric userid, and the details page by owner
		' name. Server.UrlEncode turns a name such as "a b" into "a+b" in the query string.
		UserAccount = "<p>积分：" & k("Score") & " 点数：" & k("Point") & " 预存款：" & SP & k("Deposit") & " <a href=""_System_SaveAdjustment.aspx?userid=" & k("userid") & """>调整账户</a> <a href=""_System_InOut.aspx?owner=" & Server.UrlEncode(username) & """>账户明细</a> <a href=""_System_UserComm.aspx?UserID=" & k("userid") & """>推荐的会员</a></p>"
		' The notes textarea belongs to the Save form, whose submit button closes it. The delete
		' button sits in a separate second form that carries only the action Del and the userid,
		' so deleting never posts the edited fields, and saving never posts the delete action.
		Response.Write("<h4>账户</h4>" & UserAccount & "<h4>备注（仅管理员可见）</h4><p><textarea name=""UserPrivate"" rows=""4"" cols=""60"">" & Server.HtmlEncode(k("UserPrivate")) & "</textarea></p><p><input type=""submit"" value=""保存""></p></form>" & _
			"<form method=""post"" action=""_System_SaveUser.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><input type=""hidden"" name=""userid"" value=""" & k("userid") & """><input type=""submit"" value=""删除此会员""></form></body></html>")
	End Sub
End Class
