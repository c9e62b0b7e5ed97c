Partial Public Class _System_ProFile
	Inherits System.Web.UI.Page

	''' <summary>
	''' Set to this page in Page_Load and copied into each helper before that helper's own init
	''' runs. This gives the helpers a route back to the page.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	''' <summary>
	''' These fields have no declared type, so each is Object and stays Nothing until it is
	''' assigned. HtmlShop_Page_Init fills them from the member's row.
	''' </summary>
	Public [userid],[username],UserIM,UserDinfo,UserAccount,UserPrivate,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
	''' <summary>
	''' Both helper references are Nothing until HtmlShop_InitIncludeFiles runs, and again after
	''' HtmlShop_UnloadIncludeFiles. Every pass-through member below dereferences one of them, so
	''' using any of them outside that window throws NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	''' <summary>
	''' Both helper fields are typed, so the members used directly on them, such as conn, OpenConn,
	''' rs or ASPX_System_Function, are checked against _System_Conn and _System_CheckAdmin at
	''' compile time.
	''' </summary>
	Public ASPX_System_CheckAdmin As _System_CheckAdmin

	''' <summary>
	''' Creates the two helpers in a fixed order, the connection helper first and the admin-check
	''' helper second. Each one is handed the host object before its own HtmlShop_InitIncludeFiles
	''' call, so the page is already reachable from inside that call.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		' A second call replaces the existing connection helper here without running that
		' instance's HtmlShop_UnloadIncludeFiles, so whatever that unload does for the old
		' instance does not happen.
		ASPX_System_Conn=New _System_Conn
		' The bracketed name is the same field as the unbracketed HtmlShop_Host_Class_Object
		' declared above; square brackets only escape the identifier. The helper gets a reference
		' to the page object, not a copy of its fields, so it sees values the page sets later,
		' such as those HtmlShop_Page_Init fills in.
		ASPX_System_Conn.HtmlShop_Host_Class_Object=[HtmlShop_Host_Class_Object]
		' Calling this method again builds fresh helper instances. Values written earlier through
		' the properties below went to the old instances, and the page keeps no copy to hand on.
		ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' The admin-check helper is created only after the connection helper's init returns. If
		' that init throws, this line is never reached and ASPX_System_CheckAdmin keeps its
		' earlier value, which on a new page instance is Nothing, so ReplaceBadChar would then
		' throw.
		ASPX_System_CheckAdmin=New _System_CheckAdmin
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=[HtmlShop_Host_Class_Object]
		' After this call returns, both first-level helpers exist. Whether deeper objects such as
		' ASPX_System_Function, ASPX_System_Const or ASPX_System_SetCookies are non-Nothing
		' depends on what the helpers' own init sets up.
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub

	''' <summary>
	''' Precondition: HtmlShop_InitIncludeFiles has run and this has not run since. Otherwise the
	''' first call on a Nothing helper throws NullReferenceException. If the connection helper's
	''' unload throws, the admin-check helper is neither unloaded nor released. Each helper is
	''' unloaded before its reference is dropped.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn=Nothing
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin=Nothing
	End Sub

	''' <summary>
	''' Handles Me.Load wires this to the page's Load event, which fires on every request, including
	''' the one sent when the lookup form is submitted. There is no postback check, so helper
	''' creation, the lookup and the whole page output happen on each request. ASP.NET builds a new
	''' page instance per request, so the helper fields start as Nothing each time.
	''' </summary>
	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Must come first: HtmlShop_InitIncludeFiles copies this field into both helpers. If it
		' were assigned later, they would keep whatever the field held before, which is Nothing on
		' a fresh page.
		[HtmlShop_Host_Class_Object] = Me
		Me.HtmlShop_InitIncludeFiles()
		' Runs only after both helpers exist, so the page-specific setup can rely on the
		' pass-through properties and functions below.
		Me.HtmlShop_Page_Init()
	End Sub

	''' <summary>
	''' Shared, so it can be read without a page instance and before Page_Load. Unlike the members
	''' below, it touches no helper, and each read returns the literal shown.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode0 As Object
		Get
			' Inside a property getter, assigning to the property's own name sets the return value
			' rather than reading the property again. Because the type is Object, callers that
			' compare or concatenate this value do so late-bound.
			QShopWebCode0="352f1cc2e1ea013147548c778e6d9acd4"
		End Get
	End Property
	''' <summary>
	''' Same shape as QShopWebCode0. The two literals differ only in their last character.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode1 As Object
		Get
			QShopWebCode1="352f1cc2e1ea013147548c778e6d9acd5"
		End Get
	End Property
	'--------以下非特殊自定义方法属性，切记请勿删除或修改！-----
	Public Property conn As Object
		Get
			' None of these properties stores a value of its own. Reads and writes go straight to
			' the connection helper, so after a set, the helper itself holds the new value and
			' anything reading it through ASPX_System_Conn sees it.
			conn=ASPX_System_Conn.conn
		End Get
		Set(ByVal val As Object)
			' conn is typed Object, so any value is accepted here. Nothing checks it until it is
			' used, for example when HtmlShop_Page_Init passes it to the MySqlCommand constructor.
			ASPX_System_Conn.conn=val
		End Set
	End Property
	Public Property connstr As Object
		Get
			' The same return idiom as QShopWebCode0. Each read forwards once to the helper and
			' returns what it holds at that moment, so two reads can differ if the helper's value
			' changed between them.
			connstr=ASPX_System_Conn.connstr
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.connstr=val
		End Set
	End Property
	Public Property db As Object
		Get
			db=ASPX_System_Conn.db
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.db=val
		End Set
	End Property
	Public Property rs As Object
		Get
			' rs, rs1 and rs2 are three separate slots on the helper. Assigning one replaces what
			' the helper holds in that slot, so two record sets kept open at once need different
			' slots.
			rs=ASPX_System_Conn.rs
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.rs=val
		End Set
	End Property
	Public Property rs1 As Object
		Get
			rs1=ASPX_System_Conn.rs1
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.rs1=val
		End Set
	End Property
	Public Property rs2 As Object
		Get
			rs2=ASPX_System_Conn.rs2
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.rs2=val
		End Set
	End Property
	Public Property sql As Object
		Get
			' HtmlShop_Page_Init does not use this slot. It passes its query text straight to the
			' MySqlCommand constructor, so sql keeps whatever the helper last held.
			sql=ASPX_System_Conn.sql
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.sql=val
		End Set
	End Property
	Public Property g_Key As Object
		Get
			g_Key=ASPX_System_Conn.g_Key
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.g_Key=val
		End Set
	End Property
	Public Property ProPrice As Object
		Get
			ProPrice=ASPX_System_Conn.ProPrice
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ProPrice=val
		End Set
	End Property
	Public Property IsSqlDataBase As Object
		Get
			' From here through OtherPich the chain goes two levels deeper, through
			' ASPX_System_Function.ASPX_System_Const. ASPX_System_Conn.ASPX_System_Function must
			' also be non-Nothing, and a Nothing at any level throws on get as well as on set.
			IsSqlDataBase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
		End Get
		Set(ByVal val As Object)
			' A write here changes the value on the settings object itself. Any code that later
			' reads IsSqlDataBase from that object gets the new value. The same holds for every
			' setter in this group.
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=val
		End Set
	End Property
	Public Property DEF_FSOname As Object
		Get
			DEF_FSOname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=val
		End Set
	End Property
	Public Property DEF_SQLserver As Object
		Get
			DEF_SQLserver=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=val
		End Set
	End Property
	Public Property DEF_SQLdatabase As Object
		Get
			DEF_SQLdatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=val
		End Set
	End Property
	Public Property DEF_SQLusername As Object
		Get
			DEF_SQLusername=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=val
		End Set
	End Property
	Public Property DEF_SQLpassword As Object
		Get
			DEF_SQLpassword=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=val
		End Set
	End Property
	Public Property DEF_ShopDatabase As Object
		Get
			DEF_ShopDatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=val
		End Set
	End Property
	Public Property DEF_QShopWebKey As Object
		Get
			DEF_QShopWebKey=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=val
		End Set
	End Property
	Public Property DEF_KeyID As Object
		Get
			DEF_KeyID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=val
		End Set
	End Property
	Public Property EnableSiteManageCode As Object
		Get
			EnableSiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=val
		End Set
	End Property
	Public Property SiteManageCode As Object
		Get
			SiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=val
		End Set
	End Property
	Public Property weburl As Object
		Get
			weburl=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=val
		End Set
	End Property
	Public Property HomePage As Object
		Get
			HomePage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=val
		End Set
	End Property
	Public Property HTMLname As Object
		Get
			HTMLname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=val
		End Set
	End Property
	Public Property TemplateON As Object
		Get
			TemplateON=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=val
		End Set
	End Property
	Public Property GradeName As Object
		Get
			GradeName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=val
		End Set
	End Property
	Public Property PriceName As Object
		Get
			PriceName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=val
		End Set
	End Property
	Public Property Magazine As Object
		Get
			Magazine=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=val
		End Set
	End Property
	Public Property Discount0 As Object
		Get
			Discount0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=val
		End Set
	End Property
	Public Property PriceNo0 As Object
		Get
			PriceNo0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=val
		End Set
	End Property
	Public Property PriceShow0 As Object
		Get
			PriceShow0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=val
		End Set
	End Property
	Public Property SP As Object
		Get
			' HtmlShop_Page_Init reads SP when it builds UserAccount and puts it directly before
			' the deposit figure, with no space.
			SP=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=val
		End Set
	End Property
	Public Property epaymin As Object
		Get
			epaymin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=val
		End Set
	End Property
	Public Property DepositOutMin As Object
		Get
			DepositOutMin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=val
		End Set
	End Property
	Public Property epay_key As Object
		Get
			epay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=val
		End Set
	End Property
	Public Property epay_v_mid As Object
		Get
			epay_v_mid=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=val
		End Set
	End Property
	Public Property alipay_key As Object
		Get
			alipay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=val
		End Set
	End Property
	Public Property alipay_email As Object
		Get
			alipay_email=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=val
		End Set
	End Property
	Public Property alipay_yck As Object
		Get
			alipay_yck=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=val
		End Set
	End Property
	Public Property alipay_partner As Object
		Get
			alipay_partner=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=val
		End Set
	End Property
	Public Property HDFKcity As Object
		Get
			HDFKcity=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=val
		End Set
	End Property
	Public Property HDFKcityAll As Object
		Get
			HDFKcityAll=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=val
		End Set
	End Property
	Public Property lookpage As Object
		Get
			lookpage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=val
		End Set
	End Property
	Public Property looknewspage As Object
		Get
			looknewspage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=val
		End Set
	End Property
	Public Property PnoNews As Object
		Get
			PnoNews=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=val
		End Set
	End Property
	Public Property ClassSeoFolder As Object
		Get
			ClassSeoFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=val
		End Set
	End Property
	Public Property ProductFolder As Object
		Get
			ProductFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=val
		End Set
	End Property
	Public Property NewFolder As Object
		Get
			NewFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=val
		End Set
	End Property
	Public Property OtherHtmlName As Object
		Get
			OtherHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=val
		End Set
	End Property
	Public Property NewProHtmlName As Object
		Get
			NewProHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=val
		End Set
	End Property
	Public Property ClassSeoISPY As Object
		Get
			ClassSeoISPY=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=val
		End Set
	End Property
	Public Property ClassSeoOK As Object
		Get
			ClassSeoOK=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=val
		End Set
	End Property
	Public Property LookPic As Object
		Get
			LookPic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=val
		End Set
	End Property
	Public Property LookPicture As Object
		Get
			LookPicture=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=val
		End Set
	End Property
	Public Property OtherPicw As Object
		Get
			OtherPicw=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=val
		End Set
	End Property
	Public Property OtherPich As Object
		Get
			OtherPich=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=val
		End Set
	End Property
	Public Property MyHost As Object
		Get
			' From here through DEF_tempCookies the values live on
			' ASPX_System_Conn.ASPX_System_SetCookies, a different object from the settings object
			' used above.
			MyHost=ASPX_System_Conn.ASPX_System_SetCookies.MyHost
		End Get
		Set(ByVal val As Object)
			' Setters in this group write to the cookie settings object. A change made here cannot
			' be seen through the constant-settings properties above, even where the names look
			' related.
			ASPX_System_Conn.ASPX_System_SetCookies.MyHost=val
		End Set
	End Property
	Public Property DEF_shopCookies As Object
		Get
			DEF_shopCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=val
		End Set
	End Property
	Public Property DEF_CartCookies As Object
		Get
			DEF_CartCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=val
		End Set
	End Property
	Public Property DEF_shopsession As Object
		Get
			DEF_shopsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=val
		End Set
	End Property
	Public Property DEF_CommendCookies As Object
		Get
			DEF_CommendCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=val
		End Set
	End Property
	Public Property DEF_HitCookies As Object
		Get
			DEF_HitCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=val
		End Set
	End Property
	Public Property DEF_POPerCookies As Object
		Get
			DEF_POPerCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=val
		End Set
	End Property
	Public Property DEF_BrowseCookies As Object
		Get
			DEF_BrowseCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=val
		End Set
	End Property
	Public Property servName As Object
		Get
			servName=ASPX_System_Conn.ASPX_System_SetCookies.servName
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.servName=val
		End Set
	End Property
	Public Property Csbefore As Object
		Get
			Csbefore=ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=val
		End Set
	End Property
	Public Property DEF_AdminCookies As Object
		Get
			DEF_AdminCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=val
		End Set
	End Property
	Public Property DEF_Adminsession As Object
		Get
			DEF_Adminsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=val
		End Set
	End Property
	Public Property DEF_Adminrank As Object
		Get
			DEF_Adminrank=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=val
		End Set
	End Property
	Public Property DEF_tempCookies As Object
		Get
			DEF_tempCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
		End Get
		Set(ByVal val As Object)
			ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=val
		End Set
	End Property
	Public Sub OpenConn()
		' OpenConn and CloseConn act on the connection helper. The page holds no connection state
		' of its own.
		Call ASPX_System_Conn.OpenConn()
	End Sub
	Public Sub CloseConn()
		' Pairs with OpenConn. HtmlShop_Page_Init calls this right after the rows are loaded into
		' a DataTable. A DataTable keeps its rows after the connection closes, so the output that
		' follows needs no open connection.
		Call ASPX_System_Conn.CloseConn()
	End Sub
	Public function CheckSytavexHtmlShop()
		' A Function with no As clause returns Object, and assigning to the function's name sets
		' that return value. The helper's result is passed back unchanged.
		CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
	''' <summary>
	''' Every parameter here is ByRef and is passed on by reference, so if a helper assigns to a
	''' parameter, the caller's variable changes too. Return values and parameters carry no type and
	''' are late-bound. That is why this file only compiles with Option Strict Off.
	''' </summary>
	Public function Checkfile(ByRef Filepath)
		Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
	End Function
	Public function ReadText(ByRef Fileurl,ByRef Charset)
		ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
	End Function
	Public function getEnglish(ByRef [HtmlShop_Str])
		getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
	End Function
	Public function pinyin(ByRef chinese)
		pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
	End Function
	Public function ReplaceConstChar(ByRef strChar)
		ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
	End Function
	Public function getFileContents(ByRef strIncludeFile)
		getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
	End Function
	Public function setFileContents(ByRef strIncludeFile,ByRef text)
		setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
	End Function
	Public function opFileExist(ByRef strFilePathName)
		opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
	End Function
	Public function opPathExist(ByRef strFilePath)
		opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
	End Function
	Public function CreateTxtFile(ByRef strFilePathName)
		CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
	End Function
	Public function CreateDIR(ByRef LocalPath)
		CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
	End Function
	Public function getHTTPPage(ByRef Path)
		getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
	End Function
	Public function GetBody(ByRef url)
		GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
	End Function
	Public function BytesToBstr(ByRef body,ByRef Cset)
		BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
	End Function
	Public function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
		URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
	End Function
	Public function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
		' ShowPageNav and ShowPageNav1 forward to two separate helper functions with different
		' parameter lists. Each wrapper passes its arguments in the order they are declared, so
		' reordering parameters here reorders them at the helper too.
		ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
	End Function
	Public function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
		ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
	End Function
	Public function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
		SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
	End Function
	Public function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
		BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
	End Function
	Public function UpdateClassProNum()
		UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
	End Function
	Public function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
		ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
	End Function
	Public function AutoConfirm(ByRef intDays)
		AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
	End Function
	Public function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
		ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
	End Function
	Public function JoinChar(ByRef strUrl)
		JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
	End Function
	Public function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
		Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
	End Function
	Public function MessageError(ByRef ErrorContent)
		' HtmlShop_Page_Init calls this when the lookup finds no row. The user-supplied part of
		' the text it passes has already been encoded with Server.HtmlEncode.
		MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
	End Function
	Public function SafeRequest(ByRef ParaName,ByRef ParaType)
		' From SafeRequest through GetStr2D, calls go one level deeper, to
		' ASPX_System_Function.ASPX_System_FunctionGlobal. That object must be non-Nothing as
		' well.
		SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
	End Function
	Public function FormatSQL(ByRef strChar)
		FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
	End Function
	Public function disHTMLEncode2(ByRef fString)
		disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
	End Function
	Public function HTMLEncode2(ByRef fString)
		HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
	End Function
	Public function dvHTMLEncode(ByRef fString)
		' HtmlShop_Page_Init uses this encoder for the private notes instead of Server.HtmlEncode.
		' It is reached through ASPX_System_FunctionGlobal, so that object must exist when the
		' profile table is written.
		dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
	End Function
	Public function strGetTime(ByRef dDate)
		strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
	End Function
	Public function strGetDate(ByRef dDate)
		strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
	End Function
	Public function GetDateNum(ByRef dDate)
		GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
	End Function
	Public function strGetTimeM(ByRef dDate)
		strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
	End Function
	Public function strGetYM(ByRef dDate)
		strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
	End Function
	Public function strGetTimeHN(ByRef dDate)
		strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
	End Function
	Public function strGetTimeDHMS(ByRef intTimeS)
		strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
	End Function
	Public function GetRandNum(ByRef intNum)
		GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
	End Function
	Public function GetStrRandNum(ByRef intTotal,ByRef intNum)
		GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
	End Function
	Public function CreateSerial()
		CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
	End Function
	Public function EnSunCode(ByRef strCryptThis)
		EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
	End Function
	Public function DeSytavexKeyCode(ByRef strEncrypted)
		DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
	End Function
	Public function gotTopic(ByRef [HtmlShop_Str],ByRef strlen,ByRef strend)
		' [HtmlShop_Str] is an escaped identifier. It is the same parameter name that getEnglish
		' uses above.
		gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic([HtmlShop_Str],strlen,strend)
	End Function
	Public function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
		GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
	End Function
	Public function GetAllSortID(ByRef intClassID)
		GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
	End Function
	Public function ReplaceGLable(ByRef strCode)
		ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
	End Function
	Public function GetGlobalSub(ByRef intNum)
		GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
	End Function
	Public function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
		GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
	End Function
	Public function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
		SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
	End Function
	Public function AbsoluteURL(ByRef strURL)
		AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
	End Function
	Public function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
		GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
	End Function
	Public function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
		GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
	End Function
	Public function GetAuctionRec(ByRef intAid,ByRef intNum)
		' Unlike its neighbours, this call is routed to
		' ASPX_System_Function.ASPX_System_FunctionSystem.
		GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
	End Function
	Public function ReplaceBadChar(ByRef strChar)
		' The only member routed to the admin-check helper rather than the connection helper. It
		' needs ASPX_System_CheckAdmin to be set, not ASPX_System_Conn.
		ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
	End Function
	''' <summary>
	''' A member's profile, found by userid or username (a form asks for the name): the member's
	''' IM contact, delivery info (UserDinfo), account (UserAccount: deposit, score, points) and the
	''' admin's private notes (UserPrivate).
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' Both are declared without a type, so cmd and k are Object. Every member used on them,
		' such as Parameters or indexing a row by column name, is resolved at run time.
		Dim cmd, k
		' Request(...) searches the query string, form, cookies and server variables, so a userid
		' cookie or form field is picked up as well as one in the URL. userid keeps the raw
		' string, or Nothing when no source has the key.
		userid = Request("userid")
		' In Visual Basic, Trim of Nothing returns an empty string, so a request without username
		' leaves username empty rather than Nothing. The test below depends on that.
		username = Trim(Request("username"))
		' The heading and lookup form are written before any lookup, so they appear on every
		' request, including the first one with no input. The typed name is echoed into the value
		' attribute through Server.HtmlEncode, which encodes quotes and angle brackets so the text
		' stays inside the attribute.
		Response.Write("<html><head><meta charset=""utf-8""><title>会员资料</title></head><body><h3>会员资料</h3>" & _
			"<form method=""get"" action=""_System_ProFile.aspx"">会员名 <input name=""username"" value=""" & Server.HtmlEncode(username) & """> <input type=""submit"" value=""查看""></form>")
		' The lookup runs when userid is numeric or a name was given. ?userid=7 runs it, and
		' ?username=bob runs it. ?userid=7x alone does not, but ?userid=7x&username=bob does, and
		' then Val turns 7x into 7 for @id.
		If IsNumeric(userid) Or username <> "" Then
			' OpenConn comes before the command is built and run, and CloseConn follows as soon as
			' the rows are loaded. The connection is therefore held only for this one query.
			OpenConn()
			' conn is passed as the connection of a MySqlConnector command, so it must hold a
			' MySqlConnector connection by now. The values go in as the @id and @name parameters,
			' not into the SQL text. Because the condition is OR, ?userid=3&username=bob returns
			' both member 3 and the member named bob when they are different rows.
			cmd = New MySqlConnector.MySqlCommand("SELECT * FROM HtmlShop_User WHERE userid=@id OR username=@name", conn)
			' Joining with "" turns Nothing into an empty string before Val, and Val of that is 0,
			' so a name-only request sends @id = 0. Such a request also matches a row whose userid
			' is 0. Val reads leading digits and returns a Double, so 12abc gives 12.
			cmd.Parameters.AddWithValue("@id", Val("" & userid))
			' username was trimmed above, so leading and trailing spaces in the typed name play no
			' part in the match.
			cmd.Parameters.AddWithValue("@name", username)
			' The assignment goes through the rs pass-through, so the DataTable is stored in the
			' connection helper's rs slot and replaces what that slot held. Every later use of rs
			' in this method reads it back from the helper.
			rs = New System.Data.DataTable()
			' Load reads every row the reader returns into the table before it returns. That is
			' what lets the connection close on the next line without losing the data.
			rs.Load(cmd.ExecuteReader())
			CloseConn()
			' The message joins username and userid with nothing between them, then encodes the
			' result. ?userid=7 alone shows 会员 7 不存在。, and userid 7 with the name bob shows bob7
			' in that place.
			If rs.Rows.Count = 0 Then MessageError("会员 " & Server.HtmlEncode(username & userid) & " 不存在。")
			' Only the first row is used. There is no ORDER BY, so when the OR condition matches
			' two members, the one shown depends on the order in which the database returns them.
			k = rs.Rows(0)
			' UserIM, UserDinfo, UserAccount and UserPrivate are page fields. The values set here
			' stay on the page object after this method returns, where the helpers can reach them
			' through the host reference.
			UserIM = k("UserIM")
			' Province, city and street are joined with no separator, while name, postcode and
			' phone are set off by single spaces. Dname Li, Dprovince GD, Dcity SZ, Daddress Rd 1,
			' Dpostcode 518000 and Dtel 555 give Li GDSZRd 1 518000 555.
			UserDinfo = k("Dname") & " " & k("Dprovince") & k("Dcity") & k("Daddress") & " " & k("Dpostcode") & " " & k("Dtel")
			' With SP set to X, Deposit 12.5, Score 30 and Point 4, this builds 预存款 X12.5，积分 30，点数
			' 4. The full-width commas come from the literals.
			UserAccount = "预存款 " & SP & k("Deposit") & "，积分 " & k("Score") & "，点数 " & k("Point")
			' The notes are stored raw here and are encoded only when written out, through
			' dvHTMLEncode.
			UserPrivate = k("UserPrivate")
			' Text columns are encoded where they are written: Server.HtmlEncode for username,
			' real name, email, IM and delivery info, and dvHTMLEncode for the notes. RegTime is
			' concatenated as it is, so a date value appears in the string form it takes under the
			' current culture.
			Response.Write("<table border=""1""><tr><td>会员名</td><td>" & Server.HtmlEncode(k("username")) & "</td></tr><tr><td>真实姓名</td><td>" & Server.HtmlEncode(k("RealName")) & "</td></tr>" & _
				"<tr><td>电子邮件</td><td>" & Server.HtmlEncode(k("email")) & "</td></tr><tr><td>注册时间</td><td>" & k("RegTime") & "</td></tr>" & _
				"<tr><td>即时通讯</td><td>" & Server.HtmlEncode(UserIM) & "</td></tr><tr><td>收货信息</td><td>" & Server.HtmlEncode(UserDinfo) & "</td></tr>" & _
				"<tr><td>帐户</td><td>" & UserAccount & "</td></tr><tr><td>备注</td><td>" & dvHTMLEncode(UserPrivate) & "</td></tr></table>")
		End If
		' Runs with or without a lookup and closes the body and html elements opened by the first
		' Response.Write.
		Response.Write("</body></html>")
	End Sub
End Class
