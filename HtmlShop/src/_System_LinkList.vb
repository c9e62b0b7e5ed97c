Imports System.Data.OleDb
Imports System.IO
Imports System.Web
Imports System.Web.Mail 
Imports System.Web.UI 
Imports System.Web.UI.HtmlControls 
Imports System.Web.UI.WebControls 

Partial Public Class _System_LinkList
	Inherits Page
	''' <summary>
	''' Untyped, so it holds Nothing until Page_Load sets it to this page. Both dependents receive
	''' it before their own init runs.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	''' <summary>
	''' Page file name kept as a constant. This class never reads it.
	''' </summary>
	Public Const strFileName="LinkList.Aspx"	
	''' <summary>
	''' Page size for this page's lists. Inside the ShowPage wrapper below, a parameter with the
	''' same name hides this constant.
	''' </summary>
	Public Const MaxPerPage = 20
    ''' <summary>
    ''' Shared and read-only, so every instance returns the same fixed text, and it works before
    ''' HtmlShop_InitIncludeFiles has run.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0 As Object
Get
	' The text is returned exactly as written and boxed as Object. A caller that compares or
	' converts it gets a String, and any conversion happens on the caller's side under late
	' binding.
	Return "5F7C14635F0D645E"
End Get
End Property
    ''' <summary>
    ''' Shared like QShopWebCode0. It is returned as text, not as a number.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1 As Object
Get
	' Because the value is text, a caller that needs a number must convert it. Late-bound
	' arithmetic or CLng converts it, while concatenation or string comparison uses the characters
	' as they are, including the leading minus sign.
	Return "-2364469"
End Get
End Property
	
	'*** Dependent Class
	Public ASPX_System_Conn As _System_Conn	
	''' <summary>
	''' Both dependents stay Nothing until HtmlShop_InitIncludeFiles runs in Page_Load. Any
	''' forwarding member used before that throws NullReferenceException.
	''' </summary>
	Public ASPX_System_CheckAdmin As _System_CheckAdmin

	''' <summary>
	''' Creates no dependents on purpose. Setup waits until Page_Load, when this page can be handed
	''' over as the host object.
	''' </summary>
	Public Sub New()
	End Sub
			
	'*** HtmlShop Application Public Property Start ***
	'---- _System_Conn.vb ----
    public  Property  conn        ()       As Object
Get
	' Every property from here reads and writes straight through ASPX_System_Conn and keeps no
	' copy. Any code holding the same connection object sees a value set here.
	Return ASPX_System_Conn.conn
End Get
Set        (ByVal obj As Object)
	' The setter accepts any value typed As Object and stores it without checks or conversion. A
	' value of the wrong type is only noticed when the connection object or one of its callers
	' uses it.
	ASPX_System_Conn.conn = obj
End Set
End Property
    public  Property  connstr     ()       As Object
Get
	Return ASPX_System_Conn.connstr
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.connstr = obj
End Set
End Property
    public  Property  db          ()       As Object
Get
	Return ASPX_System_Conn.db
End Get
Set        (ByVal obj As Object)
	' A property setter raises no event. Other objects that share this connection object see the
	' new value only when they next read the slot.
	ASPX_System_Conn.db = obj
End Set
End Property
    ''' <summary>
    ''' rs, rs1 and rs2 are single slots on the connection object. Assigning one through this page
    ''' replaces whatever was stored there before.
    ''' </summary>
    public  Property  rs          ()       As Object
Get
	' Page_Init stores a DataTable here and reads it back through this getter. Each use of rs in
	' that method is a property call that reads the connection object's field, not a local
	' variable.
	Return ASPX_System_Conn.rs
End Get
Set        (ByVal obj As Object)
	' A value assigned here can be read by any other code that holds the same connection object.
	' This is how the result table built in Page_Init becomes reachable outside that method.
	ASPX_System_Conn.rs = obj
End Set
End Property
    public  Property  rs1         ()       As Object
Get
	Return ASPX_System_Conn.rs1
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.rs1 = obj
End Set
End Property
    public  Property  rs2         ()       As Object
Get
	Return ASPX_System_Conn.rs2
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.rs2 = obj
End Set
End Property
    ''' <summary>
    ''' Also a single slot on the connection object, so a later assignment overwrites the text set
    ''' by an earlier step.
    ''' </summary>
    public  Property  sql         ()       As Object
Get
	' Page_Init builds its commands with their own SQL text and never assigns this slot, so
	' whatever the connection object keeps here stays unchanged by this page.
	Return ASPX_System_Conn.sql
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.sql = obj
End Set
End Property
    public  Property  g_Key       ()       As Object
Get
	Return ASPX_System_Conn.g_Key
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.g_Key = obj
End Set
End Property
    public  Property  ProPrice    ()       As Object
Get
	Return ASPX_System_Conn.ProPrice
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ProPrice = obj
End Set
End Property
    public  Property  IsSqlDataBase      ()       As Object
Get
	' Settings from here go through two more objects, ASPX_System_Function and then
	' ASPX_System_Const. All three links must be set, or the access throws.
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set        (ByVal obj As Object)
	' A setter on this chain changes the settings object held by the function object. The new
	' value lasts as long as that object does, not just for the current call.
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = obj
End Set
End Property
    public  Property  DEF_FSOname        ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = obj
End Set
End Property
    public  Property  DEF_SQLserver      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = obj
End Set
End Property
    public  Property  DEF_SQLdatabase    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = obj
End Set
End Property
    public  Property  DEF_SQLusername    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = obj
End Set
End Property
    public  Property  DEF_SQLpassword    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = obj
End Set
End Property
    public  Property  DEF_ShopDatabase   ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = obj
End Set
End Property
    public  Property  DEF_QShopWebKey    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = obj
End Set
End Property
    public  Property  DEF_KeyID          ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = obj
End Set
End Property
    Public  Property  EnableSiteManageCode ()     As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = obj
End Set
End Property
    public  Property  SiteManageCode     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = obj
End Set
End Property
	Public  Property  weburl             ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = obj
End Set
End Property
	Public  Property  HomePage           ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = obj
End Set
End Property
	Public  Property  HTMLname           ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = obj
End Set
End Property
	Public  Property  TemplateON         ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = obj
End Set
End Property
	Public  Property  GradeName         As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = obj
End Set
End Property
	Public  Property  PriceName         As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = obj
End Set
End Property
	Public  Property  Magazine         As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = obj
End Set
End Property
    public  Property  Discount0 ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = obj
End Set
End Property
    public  Property  PriceNo0           ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = obj
End Set
End Property
    public  Property  PriceShow0         ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = obj
End Set
End Property
	Public  Property  SP                 ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = obj
End Set
End Property
	Public  Property  epaymin           ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = obj
End Set
End Property
    public  Property  DepositOutMin      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = obj
End Set
End Property
    public  Property  epay_key    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = obj
End Set
End Property
    public  Property  epay_v_mid  ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = obj
End Set
End Property
    public  Property  alipay_key  ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = obj
End Set
End Property
    public  Property  alipay_email()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = obj
End Set
End Property
    public  Property  alipay_yck  ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = obj
End Set
End Property
    public  Property  alipay_partner()        As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = obj
End Set
End Property
    public  Property  HDFKcity()        As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = obj
End Set
End Property
    public  Property  HDFKcityAll()        As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = obj
End Set
End Property
    public  Property  lookpage()      As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = obj
End Set
End Property
    public  Property  looknewspage()  As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = obj
End Set
End Property
    public  Property  PnoNews()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = obj
End Set
End Property
	Public  Property  ClassSeoFolder     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = obj
End Set
End Property
	Public  Property  ProductFolder     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = obj
End Set
End Property
	Public  Property  NewFolder     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = obj
End Set
End Property
	Public  Property  OtherHtmlName     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = obj
End Set
End Property
	Public  Property  NewProHtmlName     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = obj
End Set
End Property
	Public  Property  ClassSeoISPY     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = obj
End Set
End Property
	Public  Property  ClassSeoOK     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = obj
End Set
End Property
    public  Property  LookPic     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = obj
End Set
End Property
    public  Property  LookPicture     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = obj
End Set
End Property
    public  Property  OtherPicw   ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = obj
End Set
End Property
    public  Property  OtherPich   ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = obj
End Set
End Property
    public  Property  MyHost      ()       As Object
Get
	' Cookie and session names come from ASPX_System_SetCookies on the connection object, not from
	' the settings chain above.
	Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set        (ByVal obj As Object)
	' Like the settings chain, this setter writes into another object. A value set here reaches
	' every reader of ASPX_System_SetCookies through the same connection object.
	ASPX_System_Conn.ASPX_System_SetCookies.MyHost = obj
End Set
End Property
    public  Property  DEF_shopCookies ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = obj
End Set
End Property
    public  Property  DEF_CartCookies     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = obj
End Set
End Property
    public  Property  DEF_shopsession ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = obj
End Set
End Property
    public  Property  DEF_CommendCookies      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = obj
End Set
End Property
    public  Property  DEF_HitCookies      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = obj
End Set
End Property
    public  Property  DEF_POPerCookies    ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = obj
End Set
End Property
    public  Property  DEF_BrowseCookies   ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = obj
End Set
End Property
    public  Property  servName     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.servName = obj
End Set
End Property
    public  Property  Csbefore     ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = obj
End Set
End Property
    ''' <summary>
    ''' The admin cookie, session and rank names come from the same object as the shop cookies.
    ''' Changing one here changes it for every user of that object.
    ''' </summary>
    public  Property  DEF_AdminCookies      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = obj
End Set
End Property
    public  Property  DEF_Adminsession ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = obj
End Set
End Property
    public  Property  DEF_Adminrank ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = obj
End Set
End Property
    public  Property  DEF_tempCookies      ()       As Object
Get
	Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set        (ByVal obj As Object)
	ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = obj
End Set
End Property
    ''' <summary>
    ''' Passes straight to the connection object. Nothing in this class opens or closes the
    ''' connection by itself.
    ''' </summary>
    Public Sub OpenConn()
	    ' Page_Init calls this before it builds any command and calls CloseConn once the rows are
	    ' in a table. The connection stays open across the write, the count and the page query.
	    ASPX_System_Conn.OpenConn()
	End Sub
    Public Sub CloseConn()
	    ' Page_Init calls this only after rs.Load has copied every row of the current page. The
	    ' output loop then reads from memory and no longer needs the connection.
	    ASPX_System_Conn.CloseConn()
	End Sub
    ''' <summary>
    ''' Declared without an As clause, so the return type is Object and the inner result is passed
    ''' back unchanged.
    ''' </summary>
    public  Function  CheckSytavexHtmlShop ()
	Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
	''' <summary>
	''' The helpers from here forward to ASPX_System_Function. Their parameters are ByRef, so when
	''' the inner method also takes them ByRef, a change it makes reaches the caller's variable.
	''' </summary>
	Public  Function Checkfile(ByRef Filepath)
		' When the argument is a literal or an expression, VB copies it into a temporary before
		' the ByRef call. Only a plain variable passed here can be changed by the inner method.
		Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
	End Function
	Public  Function ReadText(ByRef Fileurl,ByRef Charset)
		Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
	End Function
	Public  Function getEnglish(Byref HtmlShop_Str)
		Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
	End Function
	Public  Function pinyin(ByRef chinese)
		Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
	End Function
    Public  Function ReplaceConstChar(ByRef strChar)
		Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
	End Function
	Public  Function getFileContents(ByRef strIncludeFile)
		Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
	End Function
	Public  Function setFileContents(ByRef strIncludeFile,ByRef text)
		Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
	End Function
	Public  Function opFileExist(ByRef strFilePathName)
		Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
	End Function
	Public  Function opPathExist(ByRef strFilePath)
		Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
	End Function
	Public  Function CreateTxtFile(ByRef strFilePathName)
		Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
	End Function
	Public  Function CreateDIR(ByRef LocalPath)
		Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
	End Function
	Public  Function getHTTPPage(ByRef Path)
		Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
	End Function
    public  Function GetBody(ByRef url)
		Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
	End Function
	Public  Function BytesToBstr(ByRef body,ByRef Cset)
		Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
	End Function
	Public  Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
		Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
	End Function
	''' <summary>
	''' Paging helpers. This page's own page and totalPut fields are not passed in automatically;
	''' callers supply every value.
	''' </summary>
	Public  Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
		' The five values are forwarded in the same order with no defaults added. A caller that
		' swaps two arguments gets the inner method's result for the swapped values.
		Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
	End Function
    Public  Function ShowPageNav1(ByRef intTotalNum , ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
		' The argument list differs from ShowPageNav, and neither wrapper converts or checks its
		' values before passing them on.
		Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum , intPerPageNum, intCurrentPage, strLink)
	End Function
    Public  Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
		Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
	End Function
    Public  Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
		Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
	End Function
    Public  Function UpdateClassProNum()
		Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
	End Function
	Public  Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
		Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
	End Function
    Public  Function AutoConfirm(ByRef intDays)
		Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
	End Function
	''' <summary>
	''' Here MaxPerPage is the argument, not the class constant. A caller must pass the page size
	''' explicitly.
	''' </summary>
	Public  Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
		' Page_Init passes the class constant as the page size. A constant cannot be a ByRef
		' target, so VB passes a copy and the inner method cannot change MaxPerPage.
		Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
	End Function
	Public  Function JoinChar(ByRef strUrl)
		Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
	End Function
	Public  Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
		Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
	End Function
	Public  Function MessageError(ByRef ErrorContent)
		Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
	End Function
	''' <summary>
	''' From here the helpers go one level deeper, through ASPX_System_FunctionGlobal on the
	''' function object.
	''' </summary>
	Public  Function SafeRequest(ByRef ParaName,ByRef ParaType)
		' Page_Init does not use this helper. It reads form values directly with Request.Form,
		' Trim and Val.
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
	End Function
	Public  Function FormatSQL(Byref strChar)
		' Page_Init does not use this helper either. Its statements bind every user value as a
		' named parameter instead of building SQL text.
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
	End Function
	Public  Function disHTMLEncode2(Byref fString)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(	fString)
	End Function
	Public  Function HTMLEncode2(Byref fString)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
	End Function
	Public  Function dvHTMLEncode(ByRef fString)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
	End Function
    Public  Function strGetTime(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(	dDate)
	End Function
    Public  Function strGetDate(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(	dDate)
	End Function
    Public  Function GetDateNum(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(	dDate)
	End Function
    Public  Function strGetTimeM(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(	dDate)
	End Function
    Public  Function strGetYM(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(	dDate)
	End Function
    Public  Function strGetTimeHN(Byref dDate)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(	dDate)
	End Function
    Public  Function strGetTimeDHMS(Byref intTimeS)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(	intTimeS)
	End Function
	Public  Function GetRandNum(Byref intNum)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(	intNum)
	End Function
	Public  Function GetStrRandNum(Byref intTotal,Byref intNum)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(	intTotal,intNum)
	End Function
    Public  Function CreateSerial()
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
	End Function
	Public  Function EnSunCode(Byref strCryptThis)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
	End Function
	Public  Function DeSytavexKeyCode(Byref strEncrypted)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
	End Function
	Public  Function gotTopic(Byref HtmlShop_Str,Byref strlen,Byref strend)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
	End Function
	Public  Function GetTabField(Byref TabName,Byref StrLimit,Byref FieldName)
		' Page_Init calls this with an empty limit and COUNT(*) as the field, then converts the
		' result with CLng. The inner method must therefore return something CLng accepts.
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
	End Function
    public  Function GetAllSortID(Byref intClassID)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
	End Function	
	Public  Function ReplaceGLable(Byref strCode)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
	End Function
	Public  Function GetGlobalSub(Byref intNum)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
	End Function
	Public  Function GetRealURL(ByRef strURL,ByRef strWebPath,Byref intID)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,	strWebPath,	intID)
	End Function
    Public  Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,Byref intID,Byref ClassSeo)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,	strWebPath,	intID,ClassSeo)
	End Function
	Public  Function AbsoluteURL(Byref strURL)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
	End Function
	Public  Function GetStr1D(Byref strGX,Byref str1D,Byref intX)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
	End Function
	Public  Function GetStr2D(Byref strGX,Byref strGY,Byref str2D,Byref intX,Byref intY)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
	End Function
    ''' <summary>
    ''' This one alone goes through ASPX_System_FunctionSystem. That object must be set as well.
    ''' </summary>
    Public  Function GetAuctionRec(Byref intAid,Byref intNum)
		Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
	End Function
    ''' <summary>
    ''' The only helper served by ASPX_System_CheckAdmin instead of the connection chain. It works
    ''' only after that dependent has been created.
    ''' </summary>
    Public  Function ReplaceBadChar(Byref strChar)
		' Bound early to the _System_CheckAdmin type. This wrapper does not read ASPX_System_Conn,
		' so it depends only on the admin checker having been created.
		Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
	End Function
	
	'*** HtmlShop Application Public Property End ***
	
	public page,totalPut,SelectID,SytavexShopXML
	''' <summary>
	''' Untyped fields that start as Nothing. This class never assigns them.
	''' </summary>
	Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
	
	'*** HtmlShop Application Method Begin ***
	Public Sub HtmlShop_InitIncludeFiles()
		' The connection object is created first. Every forwarding member except ReplaceBadChar
		' depends on it alone.
		ASPX_System_Conn=New _System_Conn()
		' The host object must be set before the dependent's own init call, so that call already
		' sees this page. Setting it afterwards would hand over Nothing.
		ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
		' The connection object's own setup runs here. Every forwarding chain in this class later
		' walks members of this instance, so they see whatever state this call leaves behind.
		ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' Created after the connection object, with the same host handed over before its init
		' runs.
		ASPX_System_CheckAdmin=New _System_CheckAdmin()
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
		' The admin checker is set up after the connection object finishes its init. If its setup
		' reaches back into the host page, the page's forwarding members already work.
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
	''' <summary>
	''' Not safe to call twice or before init. The second call would reach a field already set to
	''' Nothing and throw.
	''' </summary>
	Public Sub HtmlShop_UnloadIncludeFiles()
		' The connection object is unloaded before the admin checker. This is the same order as
		' creation, not the reverse.
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		' Once cleared, every forwarding property and helper throws until init runs again.
		ASPX_System_Conn=Nothing
		' Between the line above and this one, the connection field is already Nothing while the
		' admin checker is still set. During that gap only ReplaceBadChar keeps working.
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin=Nothing
	End Sub
	
'----------当前页面函数及过程-----------
	Protected Sub Page_Load(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.Load
		' Must come first. HtmlShop_InitIncludeFiles hands this field to both dependents, and
		' before this line it is Nothing.
		HtmlShop_Host_Class_Object=Me
		' Creates both dependents. Until this line returns, the forwarding members cannot be used.
		HtmlShop_InitIncludeFiles()
		' Runs only after both dependents exist, so the page setup can use every forwarding
		' property and helper.
		HtmlShop_Page_Init()
	End Sub
	
	'*** HtmlShop Application Method End ***

	''' <summary>
	''' The friend links in the order of follows with paging, and per Action: Add, Modify (name,
	''' address and order) and Del of the link SelectID.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		' Untyped locals start as Nothing. The check after the Select relies on this when no
		' action matches, and k later holds each DataRow.
		Dim cmd, k
		' Val reads the leading number and stops at the first non-numeric character. For example,
		' "12abc" gives 12 and a missing field gives 0, and SelectID holds the result as a Double.
		SelectID = Val(Request.Form("SelectID"))
		' The connection opens before the Select, so the write, the count and the page query all
		' run within one open period.
		OpenConn()
		' Under the default Option Compare Binary the comparison is exact and case-sensitive.
		' "add", or a missing Action as on a plain GET, matches no case.
		Select Case Request.Form("Action")
			Case "Add"
				' Columns not listed, such as linkid and Picture, take whatever the table defines
				' for a new row.
				cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Link (LinkName, LinkUrl, follows) VALUES (@name, @url, @follows)", conn)
			Case "Modify"
				' All three editable fields are overwritten from the posted form, so the row form
				' must post all three. A missing SelectID binds 0, which only matches a row whose
				' linkid is 0.
				cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Link SET LinkName=@name, LinkUrl=@url, follows=@follows WHERE linkid=@id", conn)
			Case "Del"
				' Deletes by id alone. The Del form posts only Action and SelectID, so name,
				' address and order bind as empty text, empty text and 0, and this statement does
				' not use them.
				cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Link WHERE linkid=@id", conn)
		End Select
		' Skipped when no action matched, so a plain page view only reads.
		If Not cmd Is Nothing Then
			' Trim of a missing field returns an empty string, not Nothing, so both text
			' parameters always bind a string.
			cmd.Parameters.AddWithValue("@name", Trim(Request.Form("LinkName")))
			cmd.Parameters.AddWithValue("@url", Trim(Request.Form("LinkUrl")))
			' follows is a Double from Val. For example, "5" binds 5, "2.5" binds 2.5 and an empty
			' field binds 0; how the database stores a fraction depends on the column type.
			cmd.Parameters.AddWithValue("@follows", Val(Request.Form("follows")))
			' The same four values are bound for every action, and each statement text names only
			' the parameters it needs.
			cmd.Parameters.AddWithValue("@id", SelectID)
			' The affected-row count is discarded. A Modify or Del for an id with no row changes
			' nothing and raises no error.
			cmd.ExecuteNonQuery()
		End If
		' Counted after the write, so the total already includes a row just added and excludes one
		' just deleted. It feeds the page navigation, not the query below.
		totalPut = CLng(GetTabField("HtmlShop_Link", "", "COUNT(*)"))
		' Request searches the query string, form, cookies and server variables, so the page
		' number can come from a link or a post. CLng rounds half to even: "2.5" gives 2, "2.6"
		' gives 3, and text without a leading number gives 0.
		page = CLng(Val(Request("page")))
		' Zero and negative values are moved to the first page. A page past the end is left as it
		' is, and the query then returns no rows, so the table has only its header.
		If page < 1 Then page = 1
		' Uses MySQL's LIMIT offset, count form. Sorting by linkid after follows breaks ties, so
		' links with the same follows keep one fixed order and none repeats or drops out between
		' pages.
		cmd = New MySqlConnector.MySqlCommand("SELECT linkid, LinkName, LinkUrl, Picture, follows FROM HtmlShop_Link ORDER BY follows, linkid LIMIT @skip, @take", conn)
		' For page 3, (3 - 1) * 20 = 40 rows are skipped and rows 41 to 60 are shown. Since page
		' is a Long, the product is a Long as well.
		cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
		cmd.Parameters.AddWithValue("@take", MaxPerPage)
		' The rows are copied into a DataTable instead of being read from the open reader, so they
		' stay usable after CloseConn. Because rs is typed Object, Load and Rows are bound late,
		' at run time.
		rs = New System.Data.DataTable()
		rs.Load(cmd.ExecuteReader())
		CloseConn()
		' The page writes a whole HTML document itself with Response.Write. The header has three
		' columns to match the three cells that each row writes below.
		Response.Write("<html><head><meta charset=""utf-8""><title>友情链接</title></head><body><h3>友情链接</h3><table border=""1""><tr><th>名称 / 地址 / 排序</th><th>图片</th><th>删除</th></tr>")
		' Each k is a DataRow, and k("name") looks up a column by name. If a column is renamed in
		' the SELECT, this loop fails at run time.
		For Each k In rs.Rows
			' Each row gets two separate forms. One posts Action Modify with the row's id and its
			' three editable fields; the other posts Action Del with only the id, so a submit
			' never carries another row's values. Names, addresses and picture paths are
			' HTML-encoded so a quote in them cannot end a value attribute. IIf evaluates both
			' branches, so the image markup is built even when Picture is empty and the upload
			' text is shown.
			Response.Write("<tr><td><form method=""post"" action=""_System_LinkList.aspx""><input type=""hidden"" name=""Action"" value=""Modify""><input type=""hidden"" name=""SelectID"" value=""" & k("linkid") & """>" & _
				"<input name=""LinkName"" value=""" & Server.HtmlEncode(k("LinkName")) & """> <input name=""LinkUrl"" size=""40"" value=""" & Server.HtmlEncode(k("LinkUrl")) & """> <input name=""follows"" size=""4"" value=""" & k("follows") & """> <input type=""submit"" value=""修改""></form></td>" & _
				"<td><a href=""LinksPicture.aspx?linkid=" & k("linkid") & """>" & IIf(k("Picture") = "", "上传图片", "<img src=""" & Server.HtmlEncode(k("Picture")) & """ height=""31"" alt="""">") & "</a></td>" & _
				"<td><form method=""post"" action=""_System_LinkList.aspx""><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""SelectID"" value=""" & k("linkid") & """><input type=""submit"" value=""删除""></form></td></tr>")
		Next
		' ShowPage receives the file name, the total counted above, the page size, two True flags
		' and the unit text. The markup it returns is written right after the table.
		Response.Write("</table>" & ShowPage("_System_LinkList.aspx", totalPut, MaxPerPage, True, True, "个链接"))
		Response.Write("<h4>添加链接</h4><form method=""post"" action=""_System_LinkList.aspx""><input type=""hidden"" name=""Action"" value=""Add"">" & _
			"名称 <input name=""LinkName""> 地址 <input name=""LinkUrl"" size=""40"" value=""http://""> 排序 <input name=""follows"" size=""4"" value=""0""> <input type=""submit"" value=""添加""></form></body></html>")
	End Sub
End Class
