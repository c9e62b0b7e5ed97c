Partial Public Class _System_GradeAdd
Inherits System.Web.UI.Page
	''' <summary>
	''' After Page_Load this field holds the page itself. It is declared without a type, so it is
	''' Object, and members used through it are resolved at run time.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	''' <summary>
	''' Filled from the posted HtmlShop_Action field at the start of HtmlShop_Page_Init. Only the
	''' exact values "Add" and "Edit" lead to a database write. Any other value skips straight to
	''' listing the grades, and that includes Nothing on a plain visit where the field is absent.
	''' </summary>
	Public HtmlShop_Action
#Region "---------------------HtmlShop框架生成的代码----------------------"
	''' <summary>
	''' Declared without As, these fields are Object and start as Nothing. A new page instance is
	''' created for each request, so their values never carry over between requests.
	''' </summary>
	Public id
	Public tempID
	Public PriceShow
	Public i
	Public t
	Public SytavexShopXML
	Public AdminUserName
	Public AdminLoginCount
	Public AdminUserFlag
	Public AdminLoginCode

    ''' <summary>
    ''' These fields are Nothing until HtmlShop_InitIncludeFiles runs, and again after
    ''' HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Both include fields are typed, unlike the Object fields above, so calls made through them
    ''' are bound at compile time as far as their own members go. They are created in the order
    ''' declared here and released in that same order.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
#Region "页面初始化和回收函数"
    'HtmlShop系统内部函数
    '页面初始化函数
    Public Sub HtmlShop_InitIncludeFiles() '页面初始化
        '数据库连接
        ASPX_System_Conn = New _System_Conn
        ' Each include object is given the host reference before its own HtmlShop_InitIncludeFiles
        ' call, so that call can already reach the page. Swapping the two lines would leave the
        ' object initialising without a host.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The connection object is set up first. Every settings, cookie and helper member on this
        ' page except ReplaceBadChar reaches through ASPX_System_Conn, so none of them work until
        ' this field is assigned.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' The admin check is a separate object. Of the members on this page, only ReplaceBadChar
        ' goes to it.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    '页面回收函数
    Public Sub HtmlShop_UnloadIncludeFiles()
        '数据库连接
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field after its unload call means any property or function on this page
        ' used after HtmlShop_UnloadIncludeFiles throws NullReferenceException instead of reaching
        ' the unloaded object. Calling this sub a second time also throws on its first line,
        ' because the field is already Nothing, so call it once and only after
        ' HtmlShop_InitIncludeFiles.
        ASPX_System_Conn = Nothing
        ' This runs only if the connection object's unload above returned normally. If that call
        ' throws, the admin check object is neither unloaded nor cleared.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
#End Region
#Region "页面事件处理函数"
    ''' <summary>
    ''' All output of the request comes from Response.Write calls reached from here. The order is
    ''' fixed: the host reference, then the include objects, then the grade handling.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' The page must store itself here before the include objects are built, because
		' HtmlShop_InitIncludeFiles copies this reference into each of them. Moving this line
		' below the next one would hand both objects Nothing as their host.
		HtmlShop_Host_Class_Object = Me
        ' Both include objects are created and initialised before HtmlShop_Page_Init runs, so
        ' every pass-through property and function below is usable there. Any use of them earlier
        ' in the request reaches a field that is still Nothing and throws NullReferenceException.
        HtmlShop_InitIncludeFiles()
		' Form handling and the listing both run inside this call, after the include objects
		' exist. That is why OpenConn, GetTabField, FormatSQL and the setting properties it uses
		' all reach a live ASPX_System_Conn. An exception thrown inside it passes up through
		' Page_Load unchanged.
		HtmlShop_Page_Init()
    End Sub
#End Region
#Region "页面公开函数和变量"
    '//变量取值定义
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            ' This property is Shared, so it can be read without a page instance and before
            ' HtmlShop_InitIncludeFiles. It returns whatever Sr4ldFaOhW gives for the fixed
            ' argument, and this class caches nothing.
            Return unYipFjJOYb2DLFemu.AbI1Nm8smgGEa9cYtC.Sr4ldFaOhW(360202)
        End Get
    End Property
    ''' <summary>
    ''' This works like QShopWebCode0 but with its own fixed argument. Neither property depends on
    ''' the other or on any instance state.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            Return unYipFjJOYb2DLFemu.AbI1Nm8smgGEa9cYtC.Sr4ldFaOhW(360376)
        End Get
    End Property
    ''' <summary>
    ''' From here on each property is a pass-through with no storage of its own. Get reads and Set
    ''' writes the member on ASPX_System_Conn, so a value set here is what that object and any other
    ''' holder of it see next. Both accessors throw NullReferenceException outside the window
    ''' between HtmlShop_InitIncludeFiles and HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init hands this value straight to each MySqlConnector.MySqlCommand it
            ' builds. Those commands therefore run on whatever connection ASPX_System_Conn.conn
            ' holds after OpenConn. Because the property is Object, the constructor call taking it
            ' is resolved at run time.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr()
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db()
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' There is one recordset slot per name (rs, rs1, rs2), held on ASPX_System_Conn and shared
    ''' with it. Assigning one here replaces the one that object holds, and nothing on the page
    ''' keeps the previous value.
    ''' </summary>
    Public Property rs()
        Get
            ' HtmlShop_Page_Init stores the loaded grade DataTable through this property. After
            ' the page runs, ASPX_System_Conn.rs holds that table rather than whatever value it
            ' had before.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2()
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    ''' <summary>
    ''' The sql text is likewise held on ASPX_System_Conn rather than on the page, so page code and
    ''' that object read the same value.
    ''' </summary>
    Public Property sql()
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key()
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice()
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Settings from here down to OtherPich go two levels deeper, into
    ''' ASPX_System_Function.ASPX_System_Const. They need ASPX_System_Conn and both of those members
    ''' to be non-Nothing. A Set changes the value held there, not a copy on the page.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init reads this as GradeName(0), which indexes the returned value at run time.
    ''' It must therefore hold an array or other indexable value whose element 0 is the default
    ''' grade's name.
    ''' </summary>
    Public Property GradeName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    ''' <summary>
    ''' Used both indexed, as PriceName(k) and PriceName(PriceNo0), and whole, in UBound(PriceName)
    ''' inside PriceSelect. UBound needs a real array, so any other kind of value makes the grade
    ''' page throw when it builds its first price list.
    ''' </summary>
    Public Property PriceName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    ''' <summary>
    ''' Shown as the discount of grade 0 in the first table row. HtmlShop_Page_Init only displays
    ''' this value and never writes it.
    ''' </summary>
    Public Property Discount0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    ''' <summary>
    ''' An index into PriceName. It picks the price label shown for grade 0 and the option
    ''' preselected in the Add form. For example, a value of 1 shows PriceName(1) in the grade 0 row
    ''' and marks option "1" as selected.
    ''' </summary>
    Public Property PriceNo0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property epaymin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    Public Property lookpage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property ClassSeoFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' Cookie and session names from here down to DEF_tempCookies come from
    ''' ASPX_System_Conn.ASPX_System_SetCookies, a different member from the settings above. They
    ''' need that member to be non-Nothing as well.
    ''' </summary>
    Public Property MyHost()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property DEF_AdminCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
    '函数功能定义
    Public Sub OpenConn()
        ' OpenConn and CloseConn forward to the connection object. The page keeps no connection
        ' state of its own apart from the conn pass-through above.
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this before each MessageError it raises and again right after the
    ''' grade rows are copied into memory.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' The helper wrappers below keep their parameters ByRef. If the called helper also takes a
    ''' parameter ByRef and assigns to it, the change reaches the caller's variable through this
    ''' wrapper. Each wrapper returns by assigning to its own name, so if the helper throws, nothing
    ''' is assigned and the exception passes straight to the caller.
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
        ' HtmlShop_Page_Init calls this only after CloseConn, so the message is produced with the
        ' database connection already closed.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest, FormatSQL and the text, date, random and link helpers down to GetStr2D sit one
    ''' level deeper, on ASPX_System_Function.ASPX_System_FunctionGlobal. That member must be
    ''' non-Nothing as well as ASPX_System_Conn.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        ' HtmlShop_Page_Init runs the grade name through this before splicing it between quotes in
        ' the WHERE text it gives GetTabField. The INSERT and UPDATE take the name as a bound
        ' parameter instead, so they do not go through this function.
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
        ' HtmlShop_Page_Init uses this as an existence test. It asks for the id column of rows
        ' matching its WHERE text and treats any result other than "" as a name clash.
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
    ''' GetAuctionRec alone goes to ASPX_System_FunctionSystem rather than
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    Public Function ReplaceBadChar(ByRef strChar)
        ' This is the only member served by ASPX_System_CheckAdmin rather than ASPX_System_Conn,
        ' so it depends on the second include object being initialised and not yet unloaded.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
#End Region
#End Region

    ''' <summary>
    ''' The member grades: grade 0 from the settings, then the rows of HtmlShop_Grade with their name,
    ''' discount and the price shown; Add adds one (a name not yet taken), Edit changes one.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd first holds the INSERT or UPDATE command when one is needed and is then reused for
        ' the SELECT. k is the loop variable over the loaded rows. Both are Object, so
        ' MySqlCommand and DataRow members are resolved at run time.
        Dim cmd, k
        ' Opened before any form handling so that the write and the SELECT, both built on conn,
        ' find the connection open. Each later CloseConn call in this method pairs with this one.
        OpenConn()
        ' The action is read only from the posted form, never from the query string. Comparing
        ' this Object with a String treats Nothing as "", so a missing field compares unequal to
        ' both "Add" and "Edit".
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' Add and Edit share the validation, the duplicate check and the binding of @name,
        ' @discount and @price. They differ only in the statement text and the extra @id
        ' parameter.
        If HtmlShop_Action = "Add" Or HtmlShop_Action = "Edit" Then
            ' Trim turns a missing GradeName field (Nothing) into "". An absent field, a blank one
            ' and an all-space one are therefore all rejected by the next check.
            t = Trim(Request.Form("GradeName"))
            ' Both statements after Then belong to the single-line If and run only when the check
            ' fails. IsNumeric rejects a missing Discount and text such as "85%", but accepts "85"
            ' and "85.5".
            If t = "" Or Not IsNumeric(Request.Form("Discount")) Then CloseConn() : MessageError("请填写等级名称和折扣。")
            ' The test looks for another row with the same name and an id different from the
            ' posted one. Val("" & ...) maps a missing id to 0, so for Add, which posts no id, any
            ' row with that name and an id other than 0 counts. For Edit with id 3, keeping the
            ' grade's own name passes, while taking a name already used by id 5 fails. The name is
            ' HTML-encoded only for the message.
            If GetTabField("HtmlShop_Grade", "WHERE GradeName='" & FormatSQL(t) & "' AND id<>" & CLng(Val("" & Request.Form("id"))), "id") <> "" Then CloseConn() : MessageError("等级 " & Server.HtmlEncode(t) & " 已存在。")
            If HtmlShop_Action = "Add" Then
                ' The INSERT does not set id. The new grade shows up in the listing because the
                ' SELECT below runs after this write.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Grade (GradeName, Discount, PriceShow) VALUES (@name, @discount, @price)", conn)
            Else
                ' The UPDATE rewrites all three columns at once, so an Edit post must carry
                ' GradeName, Discount and PriceShow together. Each row form in the listing sends
                ' all three.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Grade SET GradeName=@name, Discount=@discount, PriceShow=@price WHERE id=@id", conn)
                ' Here the id goes through CLng directly rather than Val. A missing id converts to
                ' 0, but an empty or non-numeric one throws InvalidCastException. A value such as
                ' "12abc", which the duplicate check read as 12, also throws here. An id that
                ' matches no row makes the UPDATE change nothing, with no message.
                cmd.Parameters.AddWithValue("@id", CLng(Request.Form("id")))
            End If
            ' Bound as a parameter, so the name is stored exactly as trimmed, with any quotes kept
            ' as typed.
            cmd.Parameters.AddWithValue("@name", t)
            ' Discount was checked with IsNumeric, so CLng succeeds for ordinary numbers and
            ' rounds halves to even: "85.5" gives 86, and "86.5" also gives 86. A number outside
            ' the Long range passes IsNumeric but makes CLng throw OverflowException before the
            ' write.
            cmd.Parameters.AddWithValue("@discount", CLng(Request.Form("Discount")))
            ' PriceShow is the option value produced by PriceSelect, an index into PriceName. It
            ' has no IsNumeric check: a missing field converts to 0, while an empty or non-numeric
            ' one makes CLng throw before anything is written.
            cmd.Parameters.AddWithValue("@price", CLng(Request.Form("PriceShow")))
            ' The affected-row count is not read, so the page gives no sign whether a row was
            ' inserted or changed. On success, control falls through to the listing.
            cmd.ExecuteNonQuery()
        End If
        ' The SELECT runs on every request, after any write that succeeded, so the list reflects
        ' the change just made. ORDER BY id fixes the row order of the table.
        cmd = New MySqlConnector.MySqlCommand("SELECT id, GradeName, Discount, PriceShow FROM HtmlShop_Grade ORDER BY id", conn)
        ' Assigned through the rs property, so the table is stored on ASPX_System_Conn. The Load
        ' call and the loop below read it back through that same property.
        rs = New System.Data.DataTable()
        ' Load copies the rows into memory. That is why CloseConn can follow at once while the
        ' rows stay available for the loop below.
        rs.Load(cmd.ExecuteReader())
        ' Closed before any HTML is written; nothing after this point touches the database.
        CloseConn()
        ' Grade 0 has no row in HtmlShop_Grade. Its name, discount and price label come from the
        ' settings, and it gets no edit form. PriceName(PriceNo0) turns the stored index into its
        ' label.
        Response.Write("<html><head><meta charset=""utf-8""><title>会员等级</title></head><body><h3>会员等级</h3><table border=""1""><tr><th>编号</th><th>等级名称 / 折扣(%) / 显示价格</th></tr>" & _
            "<tr><td>0</td><td>" & GradeName(0) & " / " & Discount0 & " / " & PriceName(PriceNo0) & " （默认等级，在网站设置中修改）</td></tr>")
        ' rs is Object, so Rows and each row's items are reached late-bound. With no rows in
        ' HtmlShop_Grade, the table holds just the header and the grade 0 row.
        For Each k In rs.Rows
            ' Each row is a separate form posting Edit with its own hidden id, so one submit
            ' changes only that row. The grade name is HTML-encoded before it goes into the value
            ' attribute, while id and Discount are written as read. PriceSelect preselects the
            ' row's stored PriceShow index.
            Response.Write("<tr><td>" & k("id") & "</td><td><form method=""post"" action=""GradeAdd.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Edit""><input type=""hidden"" name=""id"" value=""" & k("id") & """>" & _
                "<input name=""GradeName"" value=""" & Server.HtmlEncode(k("GradeName")) & """> <input name=""Discount"" size=""4"" value=""" & k("Discount") & """> " & PriceSelect(k("PriceShow")) & " <input type=""submit"" value=""修改""></form></td></tr>")
        Next
        ' The Add form posts no id field, which the duplicate check reads as 0. Discount starts at
        ' 100, and the price list starts on PriceNo0, the same choice grade 0 shows.
        Response.Write("</table><h4>添加等级</h4><form method=""post"" action=""GradeAdd.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Add"">" & _
            "等级名称 <input name=""GradeName""> 折扣(%) <input name=""Discount"" size=""4"" value=""100""> 显示价格 " & PriceSelect(PriceNo0) & " <input type=""submit"" value=""添加""></form></body></html>")
    End Sub

    ''' <summary>
    ''' The prices of PriceName as a select named PriceShow.
    ''' </summary>
    Function PriceSelect(intSelected)
        ' k counts from 0, so the option values are PriceName indexes, which is what the @price
        ' parameter stores.
        Dim k
        ' The result is built by assigning to the function name. The select is named PriceShow
        ' because that is the field HtmlShop_Page_Init reads back.
        PriceSelect = "<select name=""PriceShow"">"
        ' UBound needs PriceName to be an array. With three labels, the loop runs k = 0, 1, 2 and
        ' writes three options.
        For k = 0 To UBound(PriceName)
            ' Both sides go through CStr, so a stored Long 2 and a setting holding "2" match the
            ' same option. If intSelected matches no index, no option is marked and the browser
            ' shows the first one.
            PriceSelect = PriceSelect & "<option value=""" & k & """" & IIf(CStr(k) = CStr(intSelected), " selected", "") & ">" & PriceName(k) & "</option>"
        Next
        ' Closes the list. The caller places the returned string straight into its form markup.
        PriceSelect = PriceSelect & "</select>"
    End Function
End Class
