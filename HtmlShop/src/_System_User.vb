' An ASP.NET admin page that lists shop members from a MySQL database, with search filters, a sort
' order and paging, and that deletes the rows ticked on the previous post. Page_Load points the
' host object at the page, builds the connection and admin-check helpers, and then runs
' HtmlShop_Page_Init. Most of the class is pass-through properties and functions that forward to
' those helpers, so the page code can call them without qualifying them. HtmlShop_Page_Init stores
' the request's filter values in page fields, and UserCommand reads those fields to build both the
' count query and the page query, so the fields must be set before UserCommand runs.
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_User
    Inherits Page
	
    ''' <summary>
    ''' Untyped, so it is an Object. Page_Load sets it to the page itself, and
    ''' HtmlShop_InitIncludeFiles copies it into each helper, so it must be set before that init
    ''' runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Rows per page. It sets the LIMIT size, feeds the offset (page - 1) * 20 in UserCommand, and
    ''' is passed to ShowPage so the page links use the same size.
    ''' </summary>
    Public Const MaxPerPage = 20
    ''' <summary>
    ''' totalPut holds the filtered row count. CurrentPage holds the raw "page" request value, or 1
    ''' when that value is missing, not numeric or below 1. It stays untyped, and UserCommand
    ''' converts it with CLng when it works out the offset.
    ''' </summary>
    Public totalPut,CurrentPage,TotalPages
    ''' <summary>
    ''' HtmlShop_Page_Init fills namekey, realkey, emailkey, grade, vipuser, order and field from
    ''' the request, and UserCommand and GradeOptions read them later. Those methods give correct
    ''' results only after HtmlShop_Page_Init has run for the current request.
    ''' </summary>
    Public namekey,checkbox,HtmlShop_Action,vipuser,Bcolor,order,grade,field,OPname,OPreal,OPemail,aLink,realkey,emailkey
    Public SytavexShopXML
    Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
    
    ''' <summary>
    ''' Both helpers stay Nothing until HtmlShop_InitIncludeFiles runs. Every forwarding member
    ''' below dereferences one of them, so any call made before init throws a
    ''' NullReferenceException.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Shared and read-only, so it can be read without a page instance, and it returns the same
    ''' fixed string on every call.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
    	Get
    		Return("i0i0ii0i0iiicuboooiicuboo.ooccubocubcubcubboocubcubccucucubbccucucuc")
    	End Get
    End Property
    Public Shared ReadOnly Property QShopWebCode1()
        Get
        	Return("i0ticuboooiic000ooo")
        End Get
    End Property
    
   
    ''' <summary>
    ''' Creates the two helpers in a fixed order: first the connection helper, then the admin-check
    ''' helper. For each one it assigns the host object before calling that helper's own init, so
    ''' the helper already holds it when its init runs.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

    ASPX_System_Conn = New _System_Conn()
    ASPX_System_Conn.HtmlShop_Host_Class_Object    =  Me.HtmlShop_Host_Class_Object
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()

    ASPX_System_CheckAdmin = New _System_CheckAdmin()
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object    =  Me.HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

    End Sub
    
    ''' <summary>
    ''' Calls each helper's unload, then drops both references. After this runs, every forwarding
    ''' property and function throws until HtmlShop_InitIncludeFiles runs again. Calling it a second
    ''' time would fail on the first line, because the fields are already Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()

		ASPX_System_Conn = nothing
		
    ASPX_System_CheckAdmin = nothing

    End Sub
	
	''' <summary>
	''' Each property from here down reads and writes straight through to the helper's member and
	''' keeps no copy on the page. Setting conn here therefore changes the connection the helper
	''' itself uses. The properties have no As clause, so all values travel as Object.
	''' </summary>
	Public Property conn()
        Get
            Return(ASPX_System_Conn.conn)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.conn = Value
        End Set
    End Property
	
	Public Property connstr()
        Get
            Return(ASPX_System_Conn.connstr)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
	
	Public Property db()
        Get
            Return(ASPX_System_Conn.db)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.db = Value
        End Set
    End Property
	
	Public Property rs()
        Get
            Return(ASPX_System_Conn.rs)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs = Value
        End Set
    End Property
	
	Public Property rs1()
        Get
            Return(ASPX_System_Conn.rs1)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
	
	Public Property rs2()
        Get
            Return(ASPX_System_Conn.rs2)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
	
	Public Property sql()
        Get
            Return(ASPX_System_Conn.sql)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.sql = Value
        End Set
    End Property
	
	Public Property g_Key()
        Get
            Return(ASPX_System_Conn.g_Key)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
	
	Public Property ProPrice()
        Get
            Return(ASPX_System_Conn.ProPrice)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
	
	''' <summary>
	''' From here down the properties go two levels further, through ASPX_System_Function and then
	''' ASPX_System_Const. Both of those objects must exist on the connection helper, or the access
	''' throws.
	''' </summary>
	Public Property IsSqlDataBase()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
	
	Public Property DEF_FSOname()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
	
	Public Property DEF_SQLserver()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
	
	Public Property DEF_SQLdatabase()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
	
	Public Property DEF_SQLusername()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
	
	Public Property DEF_SQLpassword()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
	
	Public Property DEF_ShopDatabase()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
	
	Public Property DEF_QShopWebKey()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
	
	Public Property DEF_KeyID()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
	
	Public Property EnableSiteManageCode()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
	
	Public Property SiteManageCode()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
	
	Public Property weburl()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
	
	Public Property HomePage()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
	
	Public Property HTMLname()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
	
	Public Property TemplateON()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
	
	Public Property GradeName()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
	
	Public Property PriceName()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
	
	Public Property Magazine()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
	
	Public Property Discount0()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
	
	Public Property PriceNo0()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
	
	Public Property PriceShow0()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
	
	Public Property SP()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
	
	Public Property epaymin()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
	
	Public Property DepositOutMin()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
	
	Public Property epay_key()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
	
	Public Property epay_v_mid()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
	
	Public Property alipay_key()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
	
	Public Property alipay_email()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
	
	Public Property alipay_yck()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
	
	Public Property alipay_partner()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
	
	Public Property HDFKcity()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
	
	Public Property HDFKcityAll()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
	
	Public Property lookpage()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
	
	Public Property looknewspage()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
	
	Public Property PnoNews()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
	
	Public Property ClassSeoFolder()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
	
	Public Property ProductFolder()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
	
	Public Property NewFolder()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
	
	Public Property OtherHtmlName()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
	
	Public Property NewProHtmlName()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
	
	Public Property ClassSeoISPY()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
	
	Public Property ClassSeoOK()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
	
	Public Property LookPic()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
	
	Public Property LookPicture()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
	
	Public Property OtherPicw()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
	
	Public Property OtherPich()
        Get
            Return(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
	
	''' <summary>
	''' The properties from here to DEF_tempCookies go through the helper's ASPX_System_SetCookies
	''' object instead of the settings object.
	''' </summary>
	Public Property MyHost()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
	
	Public Property DEF_shopCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
	
	Public Property DEF_CartCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
	
	Public Property DEF_shopsession()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
	
	Public Property DEF_CommendCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
	
	Public Property DEF_HitCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
	
	Public Property DEF_POPerCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
	
	Public Property DEF_BrowseCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
	
	Public Property servName()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.servName)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
	
	Public Property Csbefore()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
	
	Public Property DEF_AdminCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
	
	Public Property DEF_Adminsession()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
	
	Public Property DEF_Adminrank()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
	
	Public Property DEF_tempCookies()
        Get
            Return(ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property
	
	''' <summary>
	''' HtmlShop_Page_Init brackets all its database work between OpenConn and CloseConn on the
	''' helper's shared connection. GradeOptions also relies on this, because it runs while the
	''' connection is still open.
	''' </summary>
	Public Sub OpenConn()
		ASPX_System_Conn.OpenConn()
    End Sub
	
	Public Sub CloseConn()
		ASPX_System_Conn.CloseConn()
    End Sub
	
    ''' <summary>
    ''' Each function from here down returns its result by assigning to its own name. It passes its
    ''' ByRef arguments on, so if the helper also takes a parameter ByRef and reassigns it, the
    ''' caller's variable changes too.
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
    ''' From here down, the forwarded calls go one level deeper, into ASPX_System_FunctionGlobal
    ''' under the function helper.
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
    ''' EnSunCode and DeSytavexKeyCode are separate helper calls, and this class does not tie one to
    ''' the other. Check the helper before treating their outputs as reversible.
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
    ''' Unlike its neighbours, this one forwards to ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
	
    ''' <summary>
    ''' This is the only member in the class that forwards to the admin-check helper rather than to
    ''' the connection helper.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
	
	''' <summary>
	''' The order of these three steps matters. The host object must be set before init copies it
	''' into the helpers, and the helpers must exist before HtmlShop_Page_Init uses conn, rs or any
	''' other forwarding member.
	''' </summary>
	Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
		Me.HtmlShop_Host_Class_Object = Me
		Me.HtmlShop_InitIncludeFiles()
		Me.HtmlShop_Page_Init()
	End Sub
    ''' <summary>
    ''' The member list: search by name, real name and e-mail, grade and VIP, in the order chosen,
    ''' with paging; the selected members can be deleted or handed to _System_UserBat.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Untyped locals. cmd holds the delete command, and k iterates the result rows as DataRow
        ' objects.
        Dim cmd, k
        OpenConn()
        ' This value is read only from the posted form. A GET search never sets it, so the delete
        ' runs only when the list form is posted with the Del button.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' Prefixing "" turns a missing field into an empty string rather than Nothing. When
        ' several boxes share the name checkbox, ASP.NET joins their values with commas, giving
        ' for example "3,7,12".
        checkbox = "" & Request.Form("checkbox")
        ' The delete runs before the count and the list queries, so the page drawn in the same
        ' response no longer shows the deleted members and the total excludes them.
        If HtmlShop_Action = "Del" Then
            cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_User WHERE FIND_IN_SET(userid, @ids)", conn)
            ' The whole comma list is bound as a single string parameter, and FIND_IN_SET checks
            ' userid against each item in it. With "3,7,12", users 3, 7 and 12 are deleted. An
            ' empty string matches no userid, so nothing is deleted.
            cmd.Parameters.AddWithValue("@ids", checkbox)
            cmd.ExecuteNonQuery()
        End If
        ' Request(...) with no collection named looks through the query string first, then the
        ' form, cookies and server variables. Trim turns a missing value into "", and UserCommand
        ' then wraps it as "%%", a LIKE pattern that does not narrow the search.
        namekey = Trim(Request("namekey"))
        realkey = Trim(Request("realkey"))
        emailkey = Trim(Request("emailkey"))
        ' An empty grade is not numeric, so UserCommand adds no grade condition and every grade is
        ' listed. Any numeric value, including "0", restricts the list to that grade.
        grade = "" & Request("grade")
        ' Only the exact string "1", which the VIP checkbox sends when ticked, adds the VIP
        ' condition. Any other value, or no value, lists VIP and non-VIP members alike.
        vipuser = Request("vipuser")
        order = Request("order")
        ' A column name cannot be bound as a parameter, so field is concatenated into ORDER BY.
        ' Only these three names, or userid, can ever reach that text. For example, order=Name
        ' falls back to userid.
        Select Case order
            Case "Score", "Point", "Deposit" : field = order
            Case Else : field = "userid"
        End Select
        ' This is the raw request value. Example: "2.5" passes IsNumeric and is not below 1, so it
        ' is kept, and CLng in UserCommand rounds it to 2, giving an offset of 20.
        CurrentPage = Request("page")
        If Not IsNumeric(CurrentPage) Then CurrentPage = 1
        ' The comparison is late-bound, so a numeric string such as "-3" or "0" is compared as a
        ' number and reset to 1. There is no upper limit, so a page past the end simply returns no
        ' rows.
        If CurrentPage < 1 Then CurrentPage = 1
        ' The count uses UserCommand with no tail, so it has the same WHERE as the listed page and
        ' the total matches what the filters select. COUNT(*) comes back as a 64-bit integer,
        ' hence CLng.
        totalPut = CLng(UserCommand("SELECT COUNT(*) FROM HtmlShop_User u").ExecuteScalar())
        ' Assigning rs stores the new table on the connection helper, and the For Each below reads
        ' it back through the same property.
        rs = New System.Data.DataTable()
        ' Example: order=Deposit and page=2 produce "... WHERE <filters> ORDER BY u.Deposit DESC
        ' LIMIT @skip, @take" with skip 20 and take 20, which returns the 21st to 40th members by
        ' deposit, highest first. The LEFT JOIN keeps members whose grade has no HtmlShop_Grade
        ' row.
        rs.Load(UserCommand("SELECT u.*, g.GradeName FROM HtmlShop_User u LEFT JOIN HtmlShop_Grade g ON g.id=u.grade", " ORDER BY u." & field & " DESC LIMIT @skip, @take").ExecuteReader())
        Response.Write("<html><head><meta charset=""utf-8""><title>会员管理</title></head><body><h3>会员管理</h3>" & _
            "<form method=""get"" action=""_System_User.aspx"">用户名 <input name=""namekey"" value=""" & Server.HtmlEncode(namekey) & """> 真实姓名 <input name=""realkey"" value=""" & Server.HtmlEncode(realkey) & """> E-mail <input name=""emailkey"" value=""" & Server.HtmlEncode(emailkey) & """> " & _
            "<select name=""grade""><option value="""">全部等级</option>" & GradeOptions(grade) & "</select> <label><input type=""checkbox"" name=""vipuser"" value=""1""" & IIf(vipuser = "1", " checked", "") & ">VIP</label> " & _
            "排序 <select name=""order""><option value="""">注册</option><option value=""Score""" & IIf(field = "Score", " selected", "") & ">积分</option><option value=""Point""" & IIf(field = "Point", " selected", "") & ">点数</option><option value=""Deposit""" & IIf(field = "Deposit", " selected", "") & ">预存款</option></select> <input type=""submit"" value=""搜索""></form>" & _
            "<form method=""post"" action=""_System_User.aspx""><table border=""1""><tr><th>选择</th><th>用户名</th><th>真实姓名</th><th>E-mail</th><th>等级</th><th>VIP</th><th>积分</th><th>点数</th><th>预存款</th><th>注册时间</th><th>推荐的会员</th></tr>")
        ' Each k is a DataRow holding every column of HtmlShop_User plus GradeName from the join.
        For Each k In rs.Rows
            Response.Write("<tr><td><input type=""checkbox"" name=""checkbox"" value=""" & k("userid") & """></td><td><a href=""_System_UserOperational.aspx?userid=" & k("userid") & """>" & Server.HtmlEncode(k("username")) & "</a></td><td>" & Server.HtmlEncode(k("RealName")) & "</td><td>" & Server.HtmlEncode(k("email")) & "</td>" & _
                "<td>" & Server.HtmlEncode(IIf(IsDBNull(k("GradeName")), GradeName(0), k("GradeName"))) & "</td><td>" & IIf(k("vipuser") = 1, "是", "") & "</td><td>" & k("Score") & "</td><td>" & k("Point") & "</td><td>" & SP & k("Deposit") & "</td><td>" & k("RegTime").ToString() & "</td><td><a href=""_System_UserComm.aspx?UserID=" & k("userid") & """>查看</a></td></tr>")
        Next
        ' All rows are already loaded into rs and the grade options are already built, so the rest
        ' of the output needs no database access.
        CloseConn()
        ' The Del button posts HtmlShop_Action=Del back to this page. The second button has no
        ' name, and its formaction sends the ticked checkbox values to _System_UserBat.aspx
        ' without any action value. This form carries no search fields or page number, so after a
        ' delete the list is redrawn without the filters, starting from page 1.
        Response.Write("</table><button type=""submit"" name=""HtmlShop_Action"" value=""Del"">删除所选</button> <button type=""submit"" formaction=""_System_UserBat.aspx"">批量处理所选</button></form>")
        ' The pager gets the filtered total and the same page size that the LIMIT used, so its
        ' page count agrees with the rows shown. For example, 45 members at 20 per page means the
        ' last page holds 5.
        Response.Write(ShowPage("_System_User.aspx", totalPut, MaxPerPage, True, True, "个会员") & "</body></html>")
    End Sub

    ''' <summary>
    ''' strSql with the search's conditions and their values, then strTail.
    ''' </summary>
    Function UserCommand(strSql, Optional strTail = "")
        ' cmd is untyped and ends up holding the MySqlCommand that is returned.
        Dim cmd
        ' The three LIKE conditions are always present. The grade and VIP conditions are added
        ' only when grade is numeric and when vipuser is "1". Example: grade "3", VIP ticked and
        ' an empty tail give "... WHERE u.username LIKE @name AND u.RealName LIKE @real AND
        ' u.email LIKE @email AND u.grade=@grade AND u.vipuser=1". CStr is needed because the
        ' pieces are Object.
        cmd = New MySqlConnector.MySqlCommand(CStr(strSql & " WHERE u.username LIKE @name AND u.RealName LIKE @real AND u.email LIKE @email" & IIf(IsNumeric(grade), " AND u.grade=@grade", "") & IIf(vipuser = "1", " AND u.vipuser=1", "") & strTail), conn)
        ' Only the surrounding % signs are added, so a % or _ typed into a search box still works
        ' as a LIKE wildcard. An empty box gives "%%".
        cmd.Parameters.AddWithValue("@name", "%" & namekey & "%")
        cmd.Parameters.AddWithValue("@real", "%" & realkey & "%")
        cmd.Parameters.AddWithValue("@email", "%" & emailkey & "%")
        ' This parameter and the two paging parameters are added whatever the SQL text contains,
        ' so one builder can serve both the count query and the page query.
        cmd.Parameters.AddWithValue("@grade", grade)
        ' Example: page 3 gives (3 - 1) * 20 = 40, so LIMIT 40, 20 returns the 41st to 60th rows.
        cmd.Parameters.AddWithValue("@skip", (CLng(CurrentPage) - 1) * MaxPerPage)
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' The command is returned unexecuted, so each caller chooses ExecuteScalar or
        ' ExecuteReader. It uses the shared conn, which must already be open.
        UserCommand = cmd
    End Function

    ''' <summary>
    ''' The grades as options: 0 the settings' grade, then the rows of HtmlShop_Grade.
    ''' </summary>
    Function GradeOptions(intSelected)
        Dim cmd, k, rsGrade
        cmd = New MySqlConnector.MySqlCommand("SELECT id, GradeName FROM HtmlShop_Grade ORDER BY id", conn)
        rsGrade = New System.Data.DataTable()
        rsGrade.Load(cmd.ExecuteReader())
        ' The option with value 0 uses element 0 of the GradeName setting rather than a table row.
        ' The match is done on strings, so a selected value of 0 or "0" both select it. An empty
        ' selection matches no option, and the browser then shows the outer select's first option,
        ' the one with an empty value, which lists every grade.
        GradeOptions = "<option value=""0""" & IIf("" & intSelected = "0", " selected", "") & ">" & GradeName(0) & "</option>"
        For Each k In rsGrade.Rows
            ' The id is compared with CStr against "" & intSelected, so the numeric id 2 matches
            ' the request string "2". Grade names are HTML-encoded, while the id goes into the
            ' value attribute as it is.
            GradeOptions = GradeOptions & "<option value=""" & k("id") & """" & IIf(CStr(k("id")) = "" & intSelected, " selected", "") & ">" & Server.HtmlEncode(k("GradeName")) & "</option>"
        Next
    End Function
End Class
