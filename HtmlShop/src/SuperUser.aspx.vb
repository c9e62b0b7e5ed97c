' Runs a page for managing shop administrators. Page_Load makes the page its own host object,
' builds three helper objects (connection, admin checks, MD5), then calls HtmlShop_Page_Init. That
' routine applies at most one posted Add, Modify or Del action to the HtmlShop_Admin table and
' then writes one page of administrator rows as HTML, with edit, delete and add forms that post
' back to the same page. Nearly every other member just forwards to a helper, so those helpers
' must exist before any forwarding member is touched.
Imports System.ComponentModel

Public Partial Class _System_SuperUser
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Untyped host reference. Page_Load sets it to the page itself, and HtmlShop_InitIncludeFiles
    ''' copies it into each helper before that helper initialises, so the helpers can reach back
    ''' into the page.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
	
	Public Const strFileName = "SuperUser.Aspx"

    Public Const MaxPerPage = 20
	
	
	''' <summary>
	''' Late-bound Object fields shared by the page's methods. HtmlShop_Page_Init keeps the user
	''' name, flag, command, page number, page size and row count here between its steps. mSql
	''' starts as Nothing, which is what later tells the action branch whether a command was built.
	''' </summary>
	Public page, totalPut, mTypeName, mGrade, mSql, mFlag, mUserName, mF_Flag, pageno, pmcount
	Public SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode, mPage

    ''' <summary>
    ''' Helper objects that the properties and wrappers below forward to. They are Nothing until
    ''' HtmlShop_InitIncludeFiles runs and again after HtmlShop_UnloadIncludeFiles, so any
    ''' forwarding member used outside that window throws NullReferenceException.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public ASPX_System_MD5 As _System_MD5

	

	
	''' <summary>
	''' Builds the helpers in a fixed order: connection, admin check, then MD5. Each helper receives
	''' the host object before its own HtmlShop_InitIncludeFiles is called, so any setup in those
	''' calls that uses the host already sees the page.
	''' </summary>
	Public Sub HtmlShop_InitIncludeFiles()
		
		' The connection helper also carries the settings, cookie and shared-function objects that
		' many properties below reach through it, so it has to exist before any of them is read.
		Me.ASPX_System_Conn = New _System_Conn()
		Me.ASPX_System_Conn.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
		Me.ASPX_System_Conn.HtmlShop_InitIncludeFiles()

		Me.ASPX_System_CheckAdmin = New _System_CheckAdmin()
		Me.ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
		Me.ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

		Me.ASPX_System_MD5 = New _System_MD5()
		Me.ASPX_System_MD5.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
		Me.ASPX_System_MD5.HtmlShop_InitIncludeFiles()

		
	End Sub

	''' <summary>
	''' Releases the helpers in the order they were created. It calls each helper's own unload and
	''' then drops the reference, so calling this before HtmlShop_InitIncludeFiles, or calling it
	''' twice, hits a Nothing reference.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()

		
        Me.ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        Me.ASPX_System_Conn = Nothing
		
        Me.ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        Me.ASPX_System_CheckAdmin = Nothing
		
        Me.ASPX_System_MD5.HtmlShop_UnloadIncludeFiles()
        Me.ASPX_System_MD5 = Nothing
		

	End Sub



    ''' <summary>
    ''' Order matters here. The host must be set before the helpers are built, because
    ''' initialisation copies it into them, and HtmlShop_Page_Init needs all three helpers for the
    ''' connection, input cleaning and hashing.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
     
    End Sub


	

	


	
    ''' <summary>
    ''' Shared read-only property, so it can be read without a page instance. The getter assigns an
    ''' empty string to the property name, which is what VB returns.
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
    ''' The live connection object held by the connection helper. HtmlShop_Page_Init passes it to
    ''' every MySqlCommand, so OpenConn must have run before those commands execute.
    ''' </summary>
    Public Property conn() As Object
        Get
            Return Me.ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.conn = Value
        End Set
    End Property

    Public Property connstr() As Object
        Get
            Return Me.ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.connstr = Value
        End Set
    End Property

    Public Property db() As Object
        Get
            Return Me.ASPX_System_Conn.db
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.db = Value
        End Set
    End Property

    ''' <summary>
    ''' rs is stored on the connection helper, not on the page. When HtmlShop_Page_Init assigns a
    ''' DataTable here, it replaces whatever that helper held in rs.
    ''' </summary>
    Public Property rs() As Object
        Get
            Return Me.ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.rs = Value
        End Set
    End Property

    Public Property rs1() As Object
        Get
            Return Me.ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.rs1 = Value
        End Set
    End Property

    Public Property rs2() As Object
        Get
            Return Me.ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.rs2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The helper's own sql slot. It is separate from the page's mSql field, which
    ''' HtmlShop_Page_Init uses for its commands.
    ''' </summary>
    Public Property sql() As Object
        Get
            Return Me.ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.sql = Value
        End Set
    End Property

    Public Property g_Key() As Object
        Get
            Return Me.ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.g_Key = Value
        End Set
    End Property

    Public Property ProPrice() As Object
        Get
            Return Me.ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ProPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' From here on, site settings are read and written through the chain connection helper, then
    ''' ASPX_System_Function, then ASPX_System_Const. A set writes into that shared settings object,
    ''' so other code reading through the same chain sees the new value for the rest of this page's
    ''' life. A Nothing link anywhere in the chain throws.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property

    Public Property DEF_FSOname() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property

    Public Property DEF_SQLdatabase() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property

    ''' <summary>
    ''' The database login settings go through the same chain as the other settings. Getter and
    ''' setter only pass the value along and add no handling of their own.
    ''' </summary>
    Public Property DEF_SQLpassword() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property

    Public Property DEF_ShopDatabase() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property

    Public Property DEF_QShopWebKey() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property

    Public Property DEF_KeyID() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property

    Public Property EnableSiteManageCode() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property

    Public Property SiteManageCode() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property

    Public Property weburl() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property

    Public Property HomePage() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property

    Public Property HTMLname() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property

    Public Property TemplateON() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property

    Public Property GradeName() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property

    Public Property Magazine() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property

    Public Property Discount0() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property

    Public Property PriceNo0() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property

    Public Property PriceShow0() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property

    Public Property SP() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property

    Public Property epaymin() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property

    Public Property DepositOutMin() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property

    ''' <summary>
    ''' Payment-related settings are forwarded unchanged through the settings chain in the same way
    ''' as the display settings above.
    ''' </summary>
    Public Property epay_key() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property

    Public Property epay_v_mid() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property

    Public Property alipay_key() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property

    Public Property alipay_email() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property

    Public Property alipay_yck() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property

    Public Property alipay_partner() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property

    Public Property HDFKcity() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property

    Public Property HDFKcityAll() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property

    Public Property lookpage() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property

    Public Property looknewspage() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property

    Public Property PnoNews() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property

    Public Property ClassSeoFolder() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property

    Public Property ProductFolder() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property

    Public Property NewFolder() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property

    Public Property OtherHtmlName() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property

    Public Property NewProHtmlName() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property

    Public Property ClassSeoISPY() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property

    Public Property ClassSeoOK() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property

    Public Property LookPic() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property

    Public Property LookPicture() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property

    Public Property OtherPicw() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property

    ''' <summary>
    ''' From here to DEF_tempCookies, names and values go through the connection helper's
    ''' ASPX_System_SetCookies object rather than the settings object. Setting one changes it in
    ''' that helper for every later reader.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property

    Public Property DEF_shopCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property

    Public Property DEF_HitCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property

    Public Property servName() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property

    Public Property Csbefore() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property

    ''' <summary>
    ''' Admin cookie, session and rank names come from the same cookie helper. This page reads none
    ''' of them itself.
    ''' </summary>
    Public Property DEF_AdminCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property

    Public Property DEF_tempCookies() As Object
        Get
            Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the connection held by the connection helper. HtmlShop_Page_Init calls it first,
    ''' before any query, lookup or command.
    ''' </summary>
    Public Sub OpenConn()
        Me.ASPX_System_Conn.OpenConn()
    End Sub

    ''' <summary>
    ''' Closes the helper's connection. HtmlShop_Page_Init calls it once the admin rows are loaded
    ''' into a DataTable, so no later HTML writing needs the database.
    ''' </summary>
    Public Sub CloseConn()
        Me.ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' From here, functions forward to the helper's ASPX_System_Function object. Their parameters
    ''' are ByRef and are passed on ByRef, so any change the helper makes to an argument reaches the
    ''' caller's variable.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = Me.ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    Public Function Checkfile(ByRef Filepath)
        Checkfile = Me.ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = Me.ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = Me.ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    Public Function pinyin(ByRef chinese)
        pinyin = Me.ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    Public Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = Me.ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = Me.ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = Me.ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    Public Function opFileExist(ByRef strFilePathName)
        opFileExist = Me.ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    Public Function opPathExist(ByRef strFilePath)
        opPathExist = Me.ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    Public Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = Me.ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    Public Function CreateDIR(ByRef LocalPath)
        CreateDIR = Me.ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    Public Function getHTTPPage(ByRef Path)
        getHTTPPage = Me.ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Public Function GetBody(ByRef url)
        GetBody = Me.ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Public Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = Me.ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = Me.ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    ''' <summary>
    ''' Two page-navigation builders forward with all arguments by reference. This page uses
    ''' ShowPage, not these.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    Public Function UpdateClassProNum()
        UpdateClassProNum = Me.ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = Me.ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    Public Function AutoConfirm(ByRef intDays)
        AutoConfirm = Me.ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this with the page's file name, total row count and page size, plus
    ''' two "1" flags and a unit label, to write the pager under the table.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = Me.ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Function JoinChar(ByRef strUrl)
        JoinChar = Me.ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = Me.ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this right after CloseConn when an Add request fails a check. The
    ''' result is ignored.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = Me.ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From here, helpers forward one level deeper to ASPX_System_FunctionGlobal.
    ''' HtmlShop_Page_Init uses SafeRequest for the page number, FormatSQL for the duplicate check
    ''' and GetTabField for lookups and counting.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    Public Function FormatSQL(ByRef strChar)
        FormatSQL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Public Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Public Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Public Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    Public Function strGetTime(ByRef dDate)
        strGetTime = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Public Function strGetDate(ByRef dDate)
        strGetDate = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Public Function GetDateNum(ByRef dDate)
        GetDateNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Public Function strGetTimeM(ByRef dDate)
        strGetTimeM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Public Function strGetYM(ByRef dDate)
        strGetYM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Public Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    Public Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Public Function GetRandNum(ByRef intNum)
        GetRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function

    Public Function CreateSerial()
        CreateSerial = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Public Function EnSunCode(ByRef strCryptThis)
        EnSunCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init uses this two ways. With a WHERE text and "id" it reads an existing
    ''' admin's id, where a non-empty result means the name is taken. With an empty limit and
    ''' "COUNT(*)" it reads the table's total row count.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        GetTabField = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    Public Function GetAllSortID(ByRef intClassID)
        GetAllSortID = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Public Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    Public Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' The only wrapper that reaches the ASPX_System_FunctionSystem object of the function helper.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' The only wrapper that goes to the admin-check helper. HtmlShop_Page_Init runs the trimmed
    ''' UserName request value through it before any use.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = Me.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

	''' <summary>
	''' Word-size constants for the MD5 code: 8 bits per byte and 4 bytes per word give 32 bits per
	''' word. They are declared As Object and live on the page, not on the MD5 helper.
	''' </summary>
	Public Const BITS_TO_A_BYTE As Object = 8
    Public Const BYTES_TO_A_WORD As Object = 4
    Public Const BITS_TO_A_WORD As Object = 32

    ''' <summary>
    ''' The MD5 helper's two lookup tables, exposed read and write. Replacing either one changes
    ''' every later hash computed by that helper.
    ''' </summary>
    Public Property m_lOnBits() As Object
        Get
            Return Me.ASPX_System_MD5.m_lOnBits
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_MD5.m_lOnBits = Value
        End Set
    End Property

    Public Property m_l2Power() As Object
        Get
            Return Me.ASPX_System_MD5.m_l2Power
        End Get
        Set(ByVal Value As Object)
            Me.ASPX_System_MD5.m_l2Power = Value
        End Set
    End Property

    ''' <summary>
    ''' The four MD5 round steps take all operands ByRef and forward them ByRef, so the helper's
    ''' update of a lands in the caller's variable.
    ''' </summary>
    Public Sub md5_FF(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        Me.ASPX_System_MD5.md5_FF(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_GG(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        Me.ASPX_System_MD5.md5_GG(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_HH(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        Me.ASPX_System_MD5.md5_HH(a, b, c, d, x, s, ac)
    End Sub

    Public Sub md5_II(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
        Me.ASPX_System_MD5.md5_II(a, b, c, d, x, s, ac)
    End Sub

    ''' <summary>
    ''' Bit-shift, rotate and unsigned-add primitives of the MD5 helper, forwarded one to one.
    ''' </summary>
    Public Function LShift(ByRef lValue, ByRef iShiftBits)
        LShift = Me.ASPX_System_MD5.LShift(lValue, iShiftBits)
    End Function

    Public Function RShift(ByRef lValue, ByRef iShiftBits)
        RShift = Me.ASPX_System_MD5.RShift(lValue, iShiftBits)
    End Function

    Public Function RotateLeft(ByRef lValue, ByRef iShiftBits)
        RotateLeft = Me.ASPX_System_MD5.RotateLeft(lValue, iShiftBits)
    End Function

    Public Function AddUnsigned(ByRef lX, ByRef lY)
        AddUnsigned = Me.ASPX_System_MD5.AddUnsigned(lX, lY)
    End Function

    Public Function md5_F(ByRef x, ByRef y, ByRef z)
        md5_F = Me.ASPX_System_MD5.md5_F(x, y, z)
    End Function

    Public Function md5_G(ByRef x, ByRef y, ByRef z)
        md5_G = Me.ASPX_System_MD5.md5_G(x, y, z)
    End Function

    Public Function md5_H(ByRef x, ByRef y, ByRef z)
        md5_H = Me.ASPX_System_MD5.md5_H(x, y, z)
    End Function

    Public Function md5_I(ByRef x, ByRef y, ByRef z)
        md5_I = Me.ASPX_System_MD5.md5_I(x, y, z)
    End Function

    ''' <summary>
    ''' Message-to-words and word-to-hex conversions, the first and last stages that the MD5
    ''' helper's hash builds on.
    ''' </summary>
    Public Function ConvertToWordArray(ByRef sMessage)
        ConvertToWordArray = Me.ASPX_System_MD5.ConvertToWordArray(sMessage)
    End Function

    Public Function WordToHex(ByRef lValue)
        WordToHex = Me.ASPX_System_MD5.WordToHex(lValue)
    End Function

    ''' <summary>
    ''' Hash entry point. HtmlShop_Page_Init passes the posted password through CStr first, and only
    ''' the result of this call is written to the password column.
    ''' </summary>
    Public Function MD5(ByRef sMessage)
        MD5 = Me.ASPX_System_MD5.MD5(sMessage)
    End Function

    ''' <summary>
    ''' The administrators: a list with paging, and per Action: Add (name, password, rights),
    ''' Modify (a new password and/or rights) and Del.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Loop variable for the listing. It holds each DataRow of the loaded table in turn.
        Dim k
        ' One connection serves both the optional change and the listing query, and it is closed
        ' only after the rows are read.
        OpenConn()
        ' The Request indexer searches query string, form, cookies and server variables in turn,
        ' so UserName can come from any of them. It is trimmed first, so "  bob " becomes "bob"
        ' before ReplaceBadChar sees it.
        mUserName = ReplaceBadChar(Trim(Request("UserName")))
        ' Flag is read from the posted form only. Its value goes to the @flag parameter of every
        ' action command, whatever it is.
        mFlag = Request.Form("Flag")
        ' Action comes from the posted form only. A plain GET, or any value other than Add, Modify
        ' or Del, leaves mSql Nothing, so the page goes straight to the listing.
        Select Case Request.Form("Action")
            Case "Add"
                ' Add needs both a non-empty name (after trimming and cleaning) and a non-empty
                ' password before anything is written.
                If mUserName = "" Or Request.Form("Password") = "" Then CloseConn() : MessageError("请填写管理员名称和密码。")
                ' The duplicate check builds its WHERE text from the FormatSQL form of the name,
                ' and treats any non-empty id as "already exists".
                If GetTabField("HtmlShop_Admin", "WHERE username='" & FormatSQL(mUserName) & "'", "id") <> "" Then CloseConn() : MessageError("管理员 " & mUserName & " 已存在。")
                ' The insert names only @name, @password and @flag. @name and @flag are added
                ' after the Select, together with the other actions, so every branch binds them
                ' the same way.
                mSql = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Admin (username, password, flag) VALUES (@name, @password, @flag)", conn)
                ' The password is stored as the MD5 helper's result for the posted text, never as
                ' the text itself.
                mSql.Parameters.AddWithValue("@password", MD5(CStr(Request.Form("Password"))))
            Case "Modify"
                ' The password clause is added only for a non-empty password. Empty gives "UPDATE
                ' HtmlShop_Admin SET flag=@flag WHERE username=@name"; "abc" adds ",
                ' password=@password". IIf returns Object, hence the CStr. The flag column is
                ' always overwritten with the posted Flag.
                mSql = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_Admin SET flag=@flag" & IIf(Request.Form("Password") <> "", ", password=@password", "") & " WHERE username=@name"), conn)
                mSql.Parameters.AddWithValue("@password", MD5(CStr(Request.Form("Password"))))
            Case "Del"
                ' Deletes by user name. If no row has that name, nothing is removed and no error
                ' is raised here.
                mSql = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Admin WHERE username=@name", conn)
        End Select
        ' Only a request that built a command in the Select reaches this block. Parameters shared
        ' by all three actions are bound here, and the change runs before the listing query, so
        ' the table written below already shows it.
        If Not mSql Is Nothing Then
            mSql.Parameters.AddWithValue("@name", mUserName)
            mSql.Parameters.AddWithValue("@flag", mFlag)
            mSql.ExecuteNonQuery()
        End If

        ' Page size for the listing. The LIMIT values and the pager both come from this same
        ' number.
        pmcount = 20
        ' A page number that is not numeric falls back to 1, as does zero or a negative value. For
        ' example "abc" gives 1 and -4 gives 1.
        mPage = SafeRequest("page", 2)
        If Not IsNumeric(mPage) Then mPage = 1
        If mPage < 1 Then mPage = 1
        ' The total row count for the pager. COUNT(*) comes back through GetTabField and is
        ' converted with CLng.
        totalPut = CLng(GetTabField("HtmlShop_Admin", "", "COUNT(*)"))
        ' Ordering by id keeps pages stable between requests. MySQL's LIMIT takes the offset first
        ' and the row count second.
        mSql = New MySqlConnector.MySqlCommand("SELECT username, flag, LoginCount, LastLoginIP, LastLoginTime FROM HtmlShop_Admin ORDER BY id LIMIT @skip, @take", conn)
        ' Offset is (page - 1) × page size. Page 3 with 20 rows per page skips 40 rows and shows
        ' rows 41 to 60. Page 1 skips 0.
        mSql.Parameters.AddWithValue("@skip", (mPage - 1) * pmcount)
        mSql.Parameters.AddWithValue("@take", pmcount)
        ' The DataTable goes into the connection helper's rs slot through the rs property. Load
        ' reads every row from the reader, so the connection can be closed next.
        rs = New System.Data.DataTable()
        rs.Load(mSql.ExecuteReader())
        ' All database work is done at this point. The rest only writes HTML from the rows already
        ' in memory.
        CloseConn()
        ' Page head and table header. The response is written directly, not through server
        ' controls.
        Response.Write("<html><head><meta charset=""utf-8""><title>管理员</title></head><body><h3>管理员</h3><table border=""1"">" & _
            "<tr><th>管理员</th><th>权限</th><th>登录次数</th><th>最后登录</th><th>修改密码 / 权限</th><th>删除</th></tr>")
        ' For each admin row this writes the data cells plus two forms posting back to this page.
        ' One is Modify, with an optional new password and a rights choice preset to the row's
        ' flag. The other is Del. Both carry the row's user name in a hidden UserName field,
        ' HTML-encoded in the same way as the visible name cell.
        For Each k In rs.Rows
            ' Only the user name goes through Server.HtmlEncode. Flag, login count, last IP and
            ' last login time are written as read from the row.
            Response.Write("<tr><td>" & Server.HtmlEncode(k("username")) & "</td><td>" & k("flag") & "</td><td>" & k("LoginCount") & "</td><td>" & k("LastLoginIP") & " " & k("LastLoginTime").ToString() & "</td>" & _
                "<td><form method=""post"" action=""SuperUser.aspx""><input type=""hidden"" name=""Action"" value=""Modify""><input type=""hidden"" name=""UserName"" value=""" & Server.HtmlEncode(k("username")) & """>" & _
                "<input type=""password"" name=""Password"" size=""10""> " & FlagSelect(k("flag")) & " <input type=""submit"" value=""修改""></form></td>" & _
                "<td><form method=""post"" action=""SuperUser.aspx""><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""UserName"" value=""" & Server.HtmlEncode(k("username")) & """><input type=""submit"" value=""删除""></form></td></tr>")
        Next
        Response.Write("</table>")
        ' The pager links back to SuperUser.aspx, using the same total and page size as the query
        ' above, so its page numbers match the LIMIT arithmetic.
        Response.Write(ShowPage("SuperUser.aspx", totalPut, pmcount, "1", "1", "个管理员"))
        ' The add form posts Action=Add and starts with the rights choice on "normal". Its
        ' UserName and Password fields feed the Add branch above.
        Response.Write("<h4>添加管理员</h4><form method=""post"" action=""SuperUser.aspx""><input type=""hidden"" name=""Action"" value=""Add"">" & _
            "管理员 <input name=""UserName""> 密码 <input type=""password"" name=""Password""> " & FlagSelect("normal") & " <input type=""submit"" value=""添加""></form></body></html>")
    End Sub

    ' The rights an administrator can have: super (all) or normal.
    Function FlagSelect(ByVal selected)
        ' Marks the option whose value equals selected. "super" marks the first option and
        ' "normal" the second. Any other value marks neither, and the browser then shows the first
        ' option.
        FlagSelect = "<select name=""Flag""><option value=""super""" & IIf(selected = "super", " selected", "") & ">超级管理员</option>" & _
            "<option value=""normal""" & IIf(selected = "normal", " selected", "") & ">普通管理员</option></select>"
    End Function
End Class
