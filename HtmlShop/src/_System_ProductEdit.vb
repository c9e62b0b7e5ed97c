' Renders an administrator's edit form for one shop product. Page_Load makes this page the host
' object and builds the connection, admin-check and colour helpers, then HtmlShop_Page_Init reads
' the product row and the brand list and writes the HTML form straight to the response. Nearly
' every other member is a pass-through: properties read and write fields on the connection helper
' or on the constant and cookie objects it holds, and functions forward their arguments to helper
' methods, so a value set here is stored on the helper rather than on the page. The helpers must
' exist before any of those members is used, which is why Page_Load calls
' HtmlShop_InitIncludeFiles before HtmlShop_Page_Init. HtmlShop_Page_Init runs only SELECT
' queries; the form posts a Modify action and the product id to System_SaveProduct.aspx.
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Partial Public Class _System_ProductEdit : Inherits Page
''' <summary>
''' Set to this page in Page_Load and handed to each helper in HtmlShop_InitIncludeFiles, so every
''' helper works against the current page; it is Nothing until Page_Load runs.
''' </summary>
Public HtmlShop_Host_Class_Object As Object
    ''' <summary>
    ''' These fields have no type, so each is Object and late-bound. HtmlShop_Page_Init fills id,
    ''' Kind and Hide, with id holding either the raw request value or 0.
    ''' </summary>
    Public id, Count, Picture, Kind, Hide, NeedInfo, AddInfo, OPTsearch, remark, rss, sqll
    ''' <summary>
    ''' i is the counter of the four-price loop in HtmlShop_Page_Init.
    ''' </summary>
    Public i, OtherPicValue

    ''' <summary>
    ''' Shared and read-only, returning a fixed relative path string; no code in this class reads
    ''' it.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode0()
        Get
            ElreLorWebCode0 = "html_shop_ascx/HtmlShop_ascx_System_ProductEdit.vb"
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as ElreLorWebCode0, but the path ends in .db instead of .vb.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1()
        Get
            ElreLorWebCode1 = "html_shop_ascx/HtmlShop_ascx_System_ProductEdit.db"
        End Get
    End Property
 ''' <summary>
 ''' Holds the brand table loaded in HtmlShop_Page_Init; because it is declared Object, its Rows
 ''' collection is reached by late binding.
 ''' </summary>
 Public rsMark As Object
    Public OtherPic
    Public Num_1
    ''' <summary>
    ''' temp is reused as the loop variable over brand rows, so after that loop it still refers to
    ''' the last brand row read.
    ''' </summary>
    Public temp, bg
    Public SytavexShopXML
    ''' <summary>
    ''' TitleColor is copied from the product row and written back into the title colour input,
    ''' HTML-encoded.
    ''' </summary>
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode, TitleColor
    ''' <summary>
    ''' Created by HtmlShop_InitIncludeFiles. Every forwarding property and function below
    ''' dereferences ASPX_System_Conn or ASPX_System_CheckAdmin, so calling any of them before that
    ''' method has run throws a null reference exception.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn        
    Public ASPX_System_CheckAdmin as _System_CheckAdmin        
    Public ASPX_System_Color as _System_Color             

    ''' <summary>
    ''' Builds each helper, gives it the same host object, then lets it run its own initialisation,
    ''' always in that order for all three helpers.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn()
        ' The host is assigned before the helper's own init call, so that call can already reach
        ' the page through it.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ASPX_System_Color = New _System_Color()
        ASPX_System_Color.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Color.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Tears the helpers down in the order they were built, calling each one's unload before
    ''' dropping the reference; afterwards every forwarding member fails until
    ''' HtmlShop_InitIncludeFiles runs again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_Color.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Color = Nothing
    End Sub

    ''' <summary>
    ''' From here on each property keeps nothing of its own and reads or writes a member of another
    ''' object, so assigning conn here replaces the connection held by the helper.
    ''' </summary>
    Public Property conn()
        Get
            conn = ASPX_System_Conn.conn
        End Get
Set (target)
        	 ' The setter writes straight through to the helper; the page keeps no copy to fall
        	 ' out of step.
        	 ASPX_System_Conn.conn= target
        End Set
     End Property 
 ''' <summary>
 ''' connstr, db and the recordset properties follow the same pass-through pattern as conn.
 ''' </summary>
 Public Property connstr()
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
Set (target)
        	 ASPX_System_Conn.connstr= target
        End Set
     End Property 
 Public Property db()
        Get
            db = ASPX_System_Conn.db
        End Get
Set (target)
        	 ASPX_System_Conn.db= target
        End Set
     End Property 
 ''' <summary>
 ''' rs is the helper's field, so the DataTable that HtmlShop_Page_Init assigns to rs replaces
 ''' whatever the helper held there.
 ''' </summary>
 Public Property rs()
        Get
            rs = ASPX_System_Conn.rs
        End Get
Set (target)
        	 ASPX_System_Conn.rs= target
        End Set
     End Property 
 Public Property rs1()
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
Set (target)
        	 ASPX_System_Conn.rs1= target
        End Set
     End Property 
 Public Property rs2()
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
Set (target)
        	 ASPX_System_Conn.rs2= target
        End Set
     End Property 
 ''' <summary>
 ''' sql and the three recordset slots live on the connection helper, so the page and the helper see
 ''' the same values.
 ''' </summary>
 Public Property sql()
        Get
            sql = ASPX_System_Conn.sql
        End Get
Set (target)
        	 ASPX_System_Conn.sql= target
        End Set
     End Property 
 ''' <summary>
 ''' g_Key and ProPrice are also plain helper fields, unlike the settings that follow, which sit one
 ''' object deeper.
 ''' </summary>
 Public Property g_Key()
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
Set (target)
        	 ASPX_System_Conn.g_Key= target
        End Set
     End Property 
 Public Property ProPrice()
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
Set (target)
        	 ASPX_System_Conn.ProPrice= target
        End Set
     End Property 
     ''' <summary>
     ''' These settings live two levels down, on the constant object held by the helper's function
     ''' object; a setter changes the value for every caller that reads through the same chain.
     ''' </summary>
     Public Property IsSqlDataBase()
      Get
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
Set (target)
        	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = target
        End Set
     End Property 
   Public Property DEF_FSOname()
      Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname= target
        End Set
     End Property 
 Public Property DEF_SQLserver()
      Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver= target
        End Set
     End Property 
 Public Property DEF_SQLdatabase()
      Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase= target
        End Set
     End Property 
 Public Property DEF_SQLusername()
      Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername= target
        End Set
     End Property 
 ''' <summary>
 ''' The SQL Server settings are read and written on that constant object as well, so a change made
 ''' through this page is what any other reader of the object sees.
 ''' </summary>
 Public Property DEF_SQLpassword()
      Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword= target
        End Set
     End Property 
 Public Property DEF_ShopDatabase()
      Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase= target
        End Set
     End Property 
 ''' <summary>
 ''' The page-side name differs from the member it forwards to: both get and set go to
 ''' DEF_QShopWebKey.
 ''' </summary>
 Public Property DEF_ElreLorWebKey()
      Get
            DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey= target
        End Set
     End Property 
 Public Property DEF_KeyID()
      Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID= target
        End Set
     End Property 
 Public Property EnableSiteManageCode()
      Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode= target
        End Set
     End Property 
 Public Property SiteManageCode()
      Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode= target
        End Set
     End Property 
 Public Property weburl()
      Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl= target
        End Set
     End Property 
 Public Property HomePage()
      Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage= target
        End Set
     End Property 
 Public Property HTMLname()
      Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname= target
        End Set
     End Property 
 Public Property TemplateON()
      Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON= target
        End Set
     End Property 
 Public Property GradeName()
      Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName= target
        End Set
     End Property 
 ''' <summary>
 ''' HtmlShop_Page_Init indexes this with 0 to 3 to label the four price inputs, so the value it
 ''' forwards must accept those four indexes.
 ''' </summary>
 Public Property PriceName()
      Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName= target
        End Set
     End Property 
 Public Property Magazine()
      Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine= target
        End Set
     End Property 
 Public Property Discount0()
      Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0= target
        End Set
     End Property 
 Public Property PriceNo0()
      Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0= target
        End Set
     End Property 
 Public Property PriceShow0()
      Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0= target
        End Set
     End Property 
 Public Property SP()
      Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP= target
        End Set
     End Property 
 Public Property epaymin()
      Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin= target
        End Set
     End Property 
 Public Property DepositOutMin()
      Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin= target
        End Set
     End Property 
 Public Property epay_key()
      Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key= target
        End Set
     End Property 
 Public Property epay_v_mid()
      Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid= target
        End Set
     End Property 
 Public Property alipay_key()
      Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key= target
        End Set
     End Property 
 Public Property alipay_email()
      Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email= target
        End Set
     End Property 
 Public Property alipay_yck()
      Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck= target
        End Set
     End Property 
 Public Property alipay_partner()
      Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner= target
        End Set
     End Property 
 Public Property HDFKcity()
      Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity= target
        End Set
     End Property 
 Public Property HDFKcityAll()
      Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll= target
        End Set
     End Property 
 Public Property lookpage()
      Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage= target
        End Set
     End Property 
 Public Property looknewspage()
      Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage= target
        End Set
     End Property 
 Public Property PnoNews()
      Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews= target
        End Set
     End Property 
 Public Property ClassSeoFolder()
      Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder= target
        End Set
     End Property 
 Public Property ProductFolder()
      Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder= target
        End Set
     End Property 
 Public Property NewFolder()
      Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder= target
        End Set
     End Property 
 Public Property OtherHtmlName()
      Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName= target
        End Set
     End Property 
 Public Property NewProHtmlName()
      Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName= target
        End Set
     End Property 
 Public Property ClassSeoISPY()
      Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY= target
        End Set
     End Property 
 Public Property ClassSeoOK()
      Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK= target
        End Set
     End Property 
 Public Property LookPic()
      Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic= target
        End Set
     End Property 
 Public Property LookPicture()
      Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture= target
        End Set
     End Property 
 Public Property OtherPicw()
      Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw= target
        End Set
     End Property 
 Public Property OtherPich()
      Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich= target
        End Set
     End Property 
 ''' <summary>
 ''' The cookie and session names from here on are forwarded to the cookie helper owned by the
 ''' connection helper, not to the constant object.
 ''' </summary>
 Public Property MyHost()
      Get
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.MyHost= target
        End Set
     End Property 
 Public Property DEF_shopCookies()
      Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies= target
        End Set
     End Property 
 Public Property DEF_CartCookies()
      Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies= target
        End Set
     End Property 
 Public Property DEF_shopsession()
      Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession= target
        End Set
     End Property 
 Public Property DEF_CommendCookies()
      Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies= target
        End Set
     End Property 
 Public Property DEF_HitCookies()
      Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies= target
        End Set
     End Property 
 Public Property DEF_POPerCookies()
      Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies= target
        End Set
     End Property 
 Public Property DEF_BrowseCookies()
      Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies= target
        End Set
     End Property 
 ''' <summary>
 ''' servName and Csbefore are forwarded to that cookie helper in the same way as the cookie names
 ''' around them.
 ''' </summary>
 Public Property servName()
      Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.servName= target
        End Set
     End Property 
 Public Property Csbefore()
      Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.Csbefore= target
        End Set
     End Property 
 Public Property DEF_AdminCookies()
      Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies= target
        End Set
     End Property 
 Public Property DEF_Adminsession()
      Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession= target
        End Set
     End Property 
 Public Property DEF_Adminrank()
      Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank= target
        End Set
     End Property 
 Public Property DEF_tempCookies()
      Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
Set (target)
        	 ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies= target
        End Set
     End Property 
 ''' <summary>
 ''' Opens the connection held by the helper; the conn property reads it back, which is how
 ''' HtmlShop_Page_Init hands it to its commands.
 ''' </summary>
 Public Sub OpenConn()
        ASPX_System_Conn.OpenConn() 
    End Sub
   ''' <summary>
   ''' Closes the helper's connection; DataTables that were already loaded stay readable afterwards.
   ''' </summary>
   Public Sub CloseConn()
        ASPX_System_Conn.CloseConn
    End Sub
   ''' <summary>
   ''' Forwards with no arguments and returns whatever the helper returns.
   ''' </summary>
   Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' The functions below pass their ByRef parameters on to the helper; where the helper's
    ''' parameter is also ByRef and it assigns to it, the caller's variable changes too.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function																				
    ''' <summary>
    ''' The path and charset are passed along as given; this wrapper checks neither.
    ''' </summary>
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish=ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
Public Function pinyin(ByRef chinese)
         pinyin= ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
Public Function ReplaceConstChar(ByRef strChar)
	  ReplaceConstChar=ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
''' <summary>
''' getFileContents and setFileContents hand over the path and text unchanged, so all file access
''' happens in the helper.
''' </summary>
Public Function getFileContents(ByRef strIncludeFile)
	getFileContents=ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
Public Function setFileContents(ByRef strIncludeFile, ByRef text)
	setFileContents=ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
    End Function
Public Function opFileExist(ByRef strFilePathName)
        opFileExist =ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
Public Function opPathExist(ByRef strFilePath)
        opPathExist =ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
Public Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile =ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath)
        CreateDIR=ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
	Public Function getHTTPPage(ByRef Path)
	getHTTPPage=ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
	End Function
Public Function GetBody(ByRef url)
	GetBody=ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
Public Function BytesToBstr(ByRef body,ByRef Cset)
	BytesToBstr=ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
	URLtoHTML=ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function
''' <summary>
''' ShowPageNav has no access modifier, which for a function in a VB class means Public.
''' </summary>
Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function


    ''' <summary>
    ''' Forwards to ShowPageNav1, which takes its arguments in total, per-page, current-page, link
    ''' order rather than ShowPageNav's order.
    ''' </summary>
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
    End Function
    '==================================================
    '函数名：SelectProClass
    '==================================================
    Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass =ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
    End Function
    Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass=ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass( strSname, intSelectedID)
    End Function
    ''' <summary>
    ''' Takes no input and returns the helper's result as it is.
    ''' </summary>
    Public Function UpdateClassProNum()
        UpdateClassProNum=ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg=ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    '==================================================
    '函数名：AutoConfirm
    '作  用：自动确认过期订单
    '参  数：intDays--给定的过期天数
    '==================================================
    Function AutoConfirm(ByRef intDays)
        AutoConfirm=ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' The six arguments keep the order of the helper's ShowPage.
    ''' </summary>
    Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage=ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
    End Function
    '==================================================
    '过程名：JoinChar
    '作  用：加一个字符串(?或&)
    '参  数：strUrl ----要处理的url
    '==================================================
   Function JoinChar(ByRef strUrl)
     JoinChar=ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this when the product is missing; the wrapper returns the helper's
    ''' result unchanged.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
''' <summary>
''' SafeRequest, FormatSQL, the encoders and the date helpers sit on a further object,
''' FunctionGlobal, reached through the function helper.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
''' <summary>
''' The two encoders and their decoder differ only in which helper method they reach.
''' </summary>
Public Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
    '==================================================
    '函数名：strGetTime
    '作  用：返回时间格式
    '==================================================
Public Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    '==================================================
    '函数名：strGetDate
    '作  用：返回时间格式
    '==================================================
   Public Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
''' <summary>
''' The date wrappers take the date ByRef and return the helper's formatted value without changing
''' it.
''' </summary>
Public Function GetDateNum(ByRef dDate)
	GetDateNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate)
	strGetTimeM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate)
	strGetYM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End function
Public Function strGetTimeHN(ByRef dDate)
	strGetTimeHN=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End function
Public Function strGetTimeDHMS(ByRef intTimeS)
	strGetTimeDHMS=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End function
Public Function GetRandNum(ByRef intNum)
	GetRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End function
Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
	GetStrRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End function
''' <summary>
''' CreateSerial takes no input, so each call's result depends only on the helper.
''' </summary>
Public Function CreateSerial()
	CreateSerial=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End function
Public Function EnSunCode(ByRef strCryptThis)
	EnSunCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
	DeSytavexKeyCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End function
Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
	gotTopic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End function
Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
	GetTabField=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End function
Public Function GetAllSortID(ByRef intClassID)
	GetAllSortID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End function
Public Function ReplaceGLable(ByRef strCode)
	ReplaceGLable=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End function
Public Function GetGlobalSub(ByRef intNum)
	GetGlobalSub=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End function
''' <summary>
''' GetRealURL and SeoGetRealURL share their first three arguments; the Seo form adds ClassSeo as a
''' fourth.
''' </summary>
Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
	GetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End function
Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
	SeoGetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End function
Public Function AbsoluteURL(ByRef strURL)
	AbsoluteURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End function
'函数名：GetStr1D
'作  用：返回SHOPINI.asp文件中一维数组的字符串
'参  数：strGX--要检索的全局变量
'        str1D--一维数组变量名
'        intX--数组置引
'========================================================
Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
	GetStr1D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End function
''' <summary>
''' GetStr2D takes two global names and two indexes, where GetStr1D takes one of each.
''' </summary>
Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
	GetStr2D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End function
''' <summary>
''' Unlike its neighbours, this goes to ASPX_System_FunctionSystem rather than FunctionGlobal.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
	GetAuctionRec=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End function
''' <summary>
''' The only forwarding function that goes to the admin-check helper instead of the connection
''' helper.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
	ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End function

    ''' <summary>
    ''' The order matters: the host must be set before the helpers are built, and the helpers must
    ''' exist before HtmlShop_Page_Init, which uses OpenConn, conn, SelectProClass and PriceName
    ''' through them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		HtmlShop_Host_Class_Object=Me
		HtmlShop_InitIncludeFiles()
		HtmlShop_Page_Init()
	End Sub

    ''' <summary>
    ''' The product form filled with the product id, posting its changes to System_SaveProduct.aspx.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd and row are untyped locals; row becomes the product DataRow whose columns feed every
        ' input of the form.
        Dim cmd, row
        ' Request("id") searches the query string, form, cookies and server variables in turn, so
        ' a posted id works as well as one in the URL.
        id = Request("id")
        ' Any value IsNumeric rejects, including a missing or empty id, becomes 0; for example,
        ' id=abc gives 0, and the query then looks for pro_id 0.
        If Not IsNumeric(id) Then id = 0
        ' The connection stays open through the product query, SelectProClass and the brand query,
        ' until CloseConn further down.
        OpenConn()
        ' The id goes into the command as a parameter instead of being joined into the SQL text.
        cmd = New MySqlConnector.MySqlCommand("SELECT * FROM HtmlShop_Product WHERE pro_id=@id", conn)
        ' CLng rounds a fractional id to the nearest whole number with ties to even, so id=12.5
        ' queries 12 and id=13.5 queries 14; a numeric string too large for Long throws
        ' OverflowException here.
        cmd.Parameters.AddWithValue("@id", CLng(id))
        ' The reader's rows are copied into a DataTable so the data remains available after the
        ' connection is closed.
        rs = New System.Data.DataTable()
        rs.Load(cmd.ExecuteReader())
        ' With no matching row, the connection is closed before MessageError is called with a
        ' message saying the product does not exist.
        If rs.Rows.Count = 0 Then CloseConn() : MessageError("商品不存在。")
        ' Only the first row is used; the whole form is built from it.
        row = rs.Rows(0)
        ' Kind and Hide are kept in fields because the Kind select and the Hide checkbox compare
        ' them with 1 further down.
        Kind = row("Kind")
        Hide = row("Hide")
        TitleColor = row("TitleColor")
        rsMark = New System.Data.DataTable()
        ' Brands are loaded on the same open connection, ordered by follows and then Markid, and
        ' that order becomes the order of the options below.
        rsMark.Load(New MySqlConnector.MySqlCommand("SELECT Markid, MarkName FROM HtmlShop_Mark ORDER BY follows, Markid", conn).ExecuteReader())
        ' The hidden HtmlShop_Action=Modify and id fields tell the save page which product to
        ' update; SelectProClass builds the category control here, while the connection is still
        ' open.
        Response.Write("<html><head><meta charset=""utf-8""><title>修改商品</title></head><body><h3>修改商品</h3><form method=""post"" action=""System_SaveProduct.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Modify""><input type=""hidden"" name=""id"" value=""" & row("pro_id") & """><table>" & _
            "<tr><td>分类</td><td>" & SelectProClass("classid", row("classid"), "") & "</td></tr><tr><td>品牌</td><td><select name=""Markid""><option value=""0"">无</option>")
        ' Each brand becomes one option, and the one whose Markid equals the product's is
        ' selected; for brands 3, 5 and 7 with product Markid 5, only 5 is marked, while a Markid
        ' of 0 or one not in the list marks nothing, so the browser shows the leading option with
        ' value 0.
        For Each temp In rsMark.Rows
            ' IIf evaluates both branches before choosing; brand names are HTML-encoded, while ids
            ' are written as they are.
            Response.Write("<option value=""" & temp("Markid") & """" & IIf(temp("Markid") = row("Markid"), " selected", "") & ">" & Server.HtmlEncode(temp("MarkName")) & "</option>")
        Next
        ' Closed after the brand loop because both tables are now in memory; everything written
        ' after this reads only from row and the forwarded settings.
        CloseConn()
        ' Product number, name and title colour are HTML-encoded, so quotes or angle brackets in
        ' the data cannot end the value attribute early.
        Response.Write("</select></td></tr><tr><td>编号</td><td><input name=""ProNo"" value=""" & Server.HtmlEncode(row("ProNo")) & """></td></tr><tr><td>名称</td><td><input name=""ProName"" size=""50"" value=""" & Server.HtmlEncode(row("ProName")) & """> 标题颜色 <input name=""TitleColor"" size=""8"" value=""" & Server.HtmlEncode(TitleColor) & """></td></tr>")
        ' Writes Price0 to Price3, each labelled by PriceName(i) and filled from the matching
        ' column; for example, i = 2 writes an input named Price2 holding row("Price2").
        For i = 0 To 3
            Response.Write("<tr><td>" & PriceName(i) & "</td><td><input name=""Price" & i & """ value=""" & row("Price" & i) & """></td></tr>")
        Next
        ' Only Kind = 1 marks the second option, so any other stored Kind displays the first
        ' option, value 0. Hide is checked only when it equals 1, and a browser leaves an
        ' unchecked box out of the post entirely, so clearing it sends no Hide field at all.
        Response.Write("<tr><td>赠送积分</td><td><input name=""Score"" value=""" & row("Score") & """></td></tr><tr><td>赠送点券</td><td><input name=""Point"" value=""" & row("Point") & """></td></tr><tr><td>库存</td><td><input name=""Stock"" value=""" & row("Stock") & """></td></tr>" & _
            "<tr><td>图片</td><td><input name=""Picture"" size=""50"" value=""" & Server.HtmlEncode(row("Picture")) & """></td></tr>" & _
            "<tr><td>类型</td><td><select name=""Kind""><option value=""0"">普通商品</option><option value=""1""" & IIf(Kind = 1, " selected", "") & ">点卡商品</option></select> <input type=""checkbox"" name=""Hide"" value=""1""" & IIf(Hide = 1, " checked", "") & ">隐藏</td></tr>" & _
            "<tr><td>购买须填信息</td><td><textarea name=""NeedInfo"" rows=""3"" cols=""50"">" & Server.HtmlEncode(row("NeedInfo")) & "</textarea></td></tr><tr><td>附加选项</td><td><textarea name=""AddInfo"" rows=""3"" cols=""50"">" & Server.HtmlEncode(row("AddInfo")) & "</textarea></td></tr>" & _
            "<tr><td>商品描述</td><td><textarea name=""Content"" rows=""10"" cols=""70"">" & Server.HtmlEncode(row("Content")) & "</textarea></td></tr><tr><td>备注</td><td><textarea name=""remark"" rows=""3"" cols=""50"">" & Server.HtmlEncode(row("remark")) & "</textarea></td></tr>" & _
            "</table><p><input type=""submit"" value=""保存""></p></form></body></html>")
    End Sub
End Class
