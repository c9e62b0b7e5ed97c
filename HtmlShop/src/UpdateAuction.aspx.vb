' Closes expired auctions when the page loads and writes an HTML report of each one: its winning
' member and price, or that nobody bid. Page_Load makes the page the host object, builds a
' connection helper and an admin-check helper, then runs HtmlShop_Page_Init. Almost every other
' member is a property or function that forwards to the connection helper, to its nested function,
' constant and cookie objects, or to the admin-check helper, so the state they read and write
' lives in those helpers and not in the page. Because they all dereference ASPX_System_Conn,
' HtmlShop_InitIncludeFiles must run before any of them. HtmlShop_UnloadIncludeFiles must run only
' after it, because it dereferences both helpers.
Partial Public Class _System_UpdateAuction
    Inherits System.Web.UI.Page
 ''' <summary>
 ''' Page_Load sets this to the page itself, and HtmlShop_InitIncludeFiles hands it to each helper
 ''' before that helper initialises, so the helpers work against this page as their host.
 ''' </summary>
 Public HtmlShop_Host_Class_Object As Object
 Public SytavexShopXML As Object
	Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode As Object
	''' <summary>
	''' Holds Nothing until HtmlShop_InitIncludeFiles runs and again after
	''' HtmlShop_UnloadIncludeFiles, and every forwarding property and function dereferences it, so
	''' any of them called outside that window throws a NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As _System_Conn
	''' <summary>
	''' Among the wrapper functions, ReplaceBadChar reaches this helper; the rest go through
	''' ASPX_System_Conn.
	''' </summary>
	Public ASPX_System_CheckAdmin As _System_CheckAdmin
 ''' <summary>
 ''' Creates the connection helper before the admin-check helper. It gives each one the host object
 ''' before calling that helper's own HtmlShop_InitIncludeFiles, so the host is already in place
 ''' while the helper initialises.
 ''' </summary>
 Public Sub HtmlShop_InitIncludeFiles()
	ASPX_System_Conn = New _System_Conn()
	' Assigned before the helper's init call so that the helper's setup can already see the host
	' page.
	ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_Conn.HtmlShop_InitIncludeFiles()
	ASPX_System_CheckAdmin = New _System_CheckAdmin()
	ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
	ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub
 ''' <summary>
 ''' Each helper unloads before its reference is cleared; a second call throws, because both
 ''' references are Nothing by then.
 ''' </summary>
 Public Sub HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
	ASPX_System_Conn = Nothing
	ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
	ASPX_System_CheckAdmin = Nothing
	End Sub
 ''' <summary>
 ''' The order matters: the host must be set before the helpers are built, and the helpers must
 ''' exist before HtmlShop_Page_Init uses OpenConn, conn and the wrapper functions.
 ''' </summary>
 Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
	' HtmlShop_InitIncludeFiles copies this value into both helpers, so it has to be set first.
	HtmlShop_Host_Class_Object = Me
	HtmlShop_InitIncludeFiles()
	' Does the auction-closing work and writes the whole response.
	HtmlShop_Page_Init()
	End Sub
	 ''' <summary>
	 ''' Shared read-only value that returns the same fixed string on every get and needs no page
	 ''' instance or helper; QShopWebCode1 below works the same way.
	 ''' </summary>
	 Public Shared ReadOnly Property QShopWebCode0() As Object
 Get
  QShopWebCode0="チ"
 End Get
End Property
Public Shared ReadOnly Property QShopWebCode1() As Object
 Get
  QShopWebCode1="パケッ"
 End Get
End Property
''' <summary>
''' From here through ProPrice, each property reads and writes the connection helper's field of the
''' same name, so a value set through the page replaces the helper's own value; HtmlShop_Page_Init
''' builds every MySqlCommand on this connection.
''' </summary>
Public Property conn() As Object
 Get
  conn=ASPX_System_Conn.conn
 End Get
 Set(value As Object)
  ASPX_System_Conn.conn=value
 End Set
End Property
Public Property connstr() As Object
 Get
  connstr=ASPX_System_Conn.connstr
 End Get
 Set(value As Object)
  ASPX_System_Conn.connstr=value
 End Set
End Property
Public Property db() As Object
 Get
  db=ASPX_System_Conn.db
 End Get
 Set(value As Object)
  ASPX_System_Conn.db=value
 End Set
End Property
''' <summary>
''' HtmlShop_Page_Init assigns a new DataTable through this setter, which replaces the helper's rs
''' field and not a copy held by the page.
''' </summary>
Public Property rs() As Object
 Get
  rs=ASPX_System_Conn.rs
 End Get
 Set(value As Object)
  ASPX_System_Conn.rs=value
 End Set
End Property
Public Property rs1() As Object
 Get
  rs1=ASPX_System_Conn.rs1
 End Get
 Set(value As Object)
  ASPX_System_Conn.rs1=value
 End Set
End Property
Public Property rs2() As Object
 Get
  rs2=ASPX_System_Conn.rs2
 End Get
 Set(value As Object)
  ASPX_System_Conn.rs2=value
 End Set
End Property
''' <summary>
''' Reads and writes the helper's sql field; HtmlShop_Page_Init builds its own command text and does
''' not use it.
''' </summary>
Public Property sql() As Object
 Get
  sql=ASPX_System_Conn.sql
 End Get
 Set(value As Object)
  ASPX_System_Conn.sql=value
 End Set
End Property
Public Property g_Key() As Object
 Get
  g_Key=ASPX_System_Conn.g_Key
 End Get
 Set(value As Object)
  ASPX_System_Conn.g_Key=value
 End Set
End Property
Public Property ProPrice() As Object
 Get
  ProPrice=ASPX_System_Conn.ProPrice
 End Get
 Set(value As Object)
  ASPX_System_Conn.ProPrice=value
 End Set
End Property
''' <summary>
''' From here through OtherPich, each property reaches two levels down, into the constants object of
''' the connection helper's function object, so setting one changes that value for everything that
''' shares this helper instance during the request.
''' </summary>
Public Property IsSqlDataBase() As Object
 Get
  IsSqlDataBase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=value
 End Set
End Property
Public Property DEF_FSOname() As Object
 Get
  DEF_FSOname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=value
 End Set
End Property
Public Property DEF_SQLserver() As Object
 Get
  DEF_SQLserver=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=value
 End Set
End Property
Public Property DEF_SQLdatabase() As Object
 Get
  DEF_SQLdatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=value
 End Set
End Property
Public Property DEF_SQLusername() As Object
 Get
  DEF_SQLusername=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=value
 End Set
End Property
Public Property DEF_SQLpassword() As Object
 Get
  DEF_SQLpassword=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=value
 End Set
End Property
Public Property DEF_ShopDatabase() As Object
 Get
  DEF_ShopDatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=value
 End Set
End Property
Public Property DEF_QShopWebKey() As Object
 Get
  DEF_QShopWebKey=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=value
 End Set
End Property
Public Property DEF_KeyID() As Object
 Get
  DEF_KeyID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=value
 End Set
End Property
Public Property EnableSiteManageCode() As Object
 Get
  EnableSiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=value
 End Set
End Property
Public Property SiteManageCode() As Object
 Get
  SiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=value
 End Set
End Property
Public Property weburl() As Object
 Get
  weburl=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=value
 End Set
End Property
Public Property HomePage() As Object
 Get
  HomePage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=value
 End Set
End Property
Public Property HTMLname() As Object
 Get
  HTMLname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=value
 End Set
End Property
Public Property TemplateON() As Object
 Get
  TemplateON=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=value
 End Set
End Property
Public Property GradeName() As Object
 Get
  GradeName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=value
 End Set
End Property
Public Property PriceName() As Object
 Get
  PriceName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=value
 End Set
End Property
Public Property Magazine() As Object
 Get
  Magazine=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=value
 End Set
End Property
Public Property Discount0() As Object
 Get
  Discount0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=value
 End Set
End Property
Public Property PriceNo0() As Object
 Get
  PriceNo0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=value
 End Set
End Property
Public Property PriceShow0() As Object
 Get
  PriceShow0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=value
 End Set
End Property
Public Property SP() As Object
 Get
  SP=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=value
 End Set
End Property
Public Property epaymin() As Object
 Get
  epaymin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=value
 End Set
End Property
Public Property DepositOutMin() As Object
 Get
  DepositOutMin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=value
 End Set
End Property
Public Property epay_key() As Object
 Get
  epay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=value
 End Set
End Property
Public Property epay_v_mid() As Object
 Get
  epay_v_mid=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=value
 End Set
End Property
Public Property alipay_key() As Object
 Get
  alipay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=value
 End Set
End Property
Public Property alipay_email() As Object
 Get
  alipay_email=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=value
 End Set
End Property
Public Property alipay_yck() As Object
 Get
  alipay_yck=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=value
 End Set
End Property
Public Property alipay_partner() As Object
 Get
  alipay_partner=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=value
 End Set
End Property
Public Property HDFKcity() As Object
 Get
  HDFKcity=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=value
 End Set
End Property
Public Property HDFKcityAll() As Object
 Get
  HDFKcityAll=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=value
 End Set
End Property
Public Property lookpage() As Object
 Get
  lookpage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=value
 End Set
End Property
Public Property looknewspage() As Object
 Get
  looknewspage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=value
 End Set
End Property
Public Property PnoNews() As Object
 Get
  PnoNews=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=value
 End Set
End Property
Public Property ClassSeoFolder() As Object
 Get
  ClassSeoFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=value
 End Set
End Property
Public Property ProductFolder() As Object
 Get
  ProductFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=value
 End Set
End Property
Public Property NewFolder() As Object
 Get
  NewFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=value
 End Set
End Property
Public Property OtherHtmlName() As Object
 Get
  OtherHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=value
 End Set
End Property
Public Property NewProHtmlName() As Object
 Get
  NewProHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=value
 End Set
End Property
Public Property ClassSeoISPY() As Object
 Get
  ClassSeoISPY=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=value
 End Set
End Property
Public Property ClassSeoOK() As Object
 Get
  ClassSeoOK=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=value
 End Set
End Property
Public Property LookPic() As Object
 Get
  LookPic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=value
 End Set
End Property
Public Property LookPicture() As Object
 Get
  LookPicture=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=value
 End Set
End Property
Public Property OtherPicw() As Object
 Get
  OtherPicw=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=value
 End Set
End Property
Public Property OtherPich() As Object
 Get
  OtherPich=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=value
 End Set
End Property
''' <summary>
''' From here through DEF_tempCookies, each property forwards to the connection helper's cookie
''' object, not to the constants object used above.
''' </summary>
Public Property MyHost() As Object
 Get
  MyHost=ASPX_System_Conn.ASPX_System_SetCookies.MyHost
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.MyHost=value
 End Set
End Property
Public Property DEF_shopCookies() As Object
 Get
  DEF_shopCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=value
 End Set
End Property
Public Property DEF_CartCookies() As Object
 Get
  DEF_CartCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=value
 End Set
End Property
Public Property DEF_shopsession() As Object
 Get
  DEF_shopsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=value
 End Set
End Property
Public Property DEF_CommendCookies() As Object
 Get
  DEF_CommendCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=value
 End Set
End Property
Public Property DEF_HitCookies() As Object
 Get
  DEF_HitCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=value
 End Set
End Property
Public Property DEF_POPerCookies() As Object
 Get
  DEF_POPerCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=value
 End Set
End Property
Public Property DEF_BrowseCookies() As Object
 Get
  DEF_BrowseCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=value
 End Set
End Property
Public Property servName() As Object
 Get
  servName=ASPX_System_Conn.ASPX_System_SetCookies.servName
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.servName=value
 End Set
End Property
Public Property Csbefore() As Object
 Get
  Csbefore=ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=value
 End Set
End Property
Public Property DEF_AdminCookies() As Object
 Get
  DEF_AdminCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=value
 End Set
End Property
Public Property DEF_Adminsession() As Object
 Get
  DEF_Adminsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=value
 End Set
End Property
Public Property DEF_Adminrank() As Object
 Get
  DEF_Adminrank=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=value
 End Set
End Property
Public Property DEF_tempCookies() As Object
 Get
  DEF_tempCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
 End Get
 Set(value As Object)
  ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=value
 End Set
End Property
	 ''' <summary>
	 ''' Must be called before conn is used to run commands; HtmlShop_Page_Init calls it before its
	 ''' first query.
	 ''' </summary>
	 Sub OpenConn()
	ASPX_System_Conn.OpenConn()
	End Sub
 ''' <summary>
 ''' HtmlShop_Page_Init calls this only after every command in its loop has run on the shared
 ''' connection.
 ''' </summary>
 Sub CloseConn()
	ASPX_System_Conn.CloseConn()
	End Sub
 ''' <summary>
 ''' From here through MessageError, each function passes its arguments unchanged to the same-named
 ''' function on the connection helper's function object and returns that result; parameters are
 ''' untyped and ByRef, and the wrappers add no conversion or checks.
 ''' </summary>
 Function CheckSytavexHtmlShop()
	CheckSytavexHtmlShop=ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
	End Function
 Function Checkfile(ByRef Filepath)
	Checkfile=ASPX_System_Conn.ASPX_System_Function.Checkfile( Filepath)
	End Function
 Function ReadText(ByRef Fileurl,ByRef Charset)
	ReadText=ASPX_System_Conn.ASPX_System_Function.ReadText( Fileurl, Charset)
	End Function
 Function getEnglish(ByRef HtmlShop_Str)
	getEnglish=ASPX_System_Conn.ASPX_System_Function.getEnglish( HtmlShop_Str)
	End Function
 Function pinyin(ByRef chinese)
	pinyin=ASPX_System_Conn.ASPX_System_Function.pinyin( chinese)
	End Function
 Function ReplaceConstChar(ByRef strChar)
	ReplaceConstChar=ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar( strChar)
	End Function
 Function getFileContents(ByRef strIncludeFile)
	getFileContents=ASPX_System_Conn.ASPX_System_Function.getFileContents( strIncludeFile)
	End Function
 Function setFileContents(ByRef strIncludeFile,ByRef text)
	setFileContents=ASPX_System_Conn.ASPX_System_Function.setFileContents( strIncludeFile, text)
	End Function
 Function opFileExist(ByRef strFilePathName)
	opFileExist=ASPX_System_Conn.ASPX_System_Function.opFileExist( strFilePathName)
	End Function
 Function opPathExist(ByRef strFilePath)
	opPathExist=ASPX_System_Conn.ASPX_System_Function.opPathExist( strFilePath)
	End Function
 Function CreateTxtFile(ByRef strFilePathName)
	CreateTxtFile=ASPX_System_Conn.ASPX_System_Function.CreateTxtFile( strFilePathName)
	End Function
 Function CreateDIR(ByRef LocalPath)
	CreateDIR=ASPX_System_Conn.ASPX_System_Function.CreateDIR( LocalPath)
	End Function
 Function getHTTPPage(ByRef Path)
	getHTTPPage=ASPX_System_Conn.ASPX_System_Function.getHTTPPage( Path)
	End Function
 Function GetBody(ByRef url)
	GetBody=ASPX_System_Conn.ASPX_System_Function.GetBody( url)
	End Function
 Function BytesToBstr(ByRef body,ByRef Cset)
	BytesToBstr=ASPX_System_Conn.ASPX_System_Function.BytesToBstr( body, Cset)
	End Function
 Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
	URLtoHTML=ASPX_System_Conn.ASPX_System_Function.URLtoHTML( strPageURL, strTargetPathFile)
	End Function
 Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
	ShowPageNav=ASPX_System_Conn.ASPX_System_Function.ShowPageNav( pages, page, pno, total, strlink)
	End Function
 Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
	ShowPageNav1=ASPX_System_Conn.ASPX_System_Function.ShowPageNav1( intTotalNum, intPerPageNum, intCurrentPage, strLink)
	End Function
 Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
	SelectProClass=ASPX_System_Conn.ASPX_System_Function.SelectProClass( strSname, intSelectedID, strDispID0)
	End Function
	 Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
	BatchSelectProClass=ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass( strSname, intSelectedID)
	End Function
	Function UpdateClassProNum()
	UpdateClassProNum=ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
	End Function
 Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
	ShowActionMsg=ASPX_System_Conn.ASPX_System_Function.ShowActionMsg( strMsgTitle, strMsg)
	End Function
	Function AutoConfirm(ByRef intDays)
	AutoConfirm=ASPX_System_Conn.ASPX_System_Function.AutoConfirm( intDays)
	End Function
	Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
	ShowPage=ASPX_System_Conn.ASPX_System_Function.ShowPage( sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
	End Function
	Function JoinChar(ByRef strUrl)
	JoinChar=ASPX_System_Conn.ASPX_System_Function.JoinChar( strUrl)
	End Function
	Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
	Savefile=ASPX_System_Conn.ASPX_System_Function.Savefile( File_Body, File_Name, Cset)
	End Function
	Function MessageError(ByRef ErrorContent)
	MessageError=ASPX_System_Conn.ASPX_System_Function.MessageError( ErrorContent)
	End Function
	 ''' <summary>
	 ''' From here through GetStr2D, each function forwards to the FunctionGlobal object nested
	 ''' inside the helper's function object, one level deeper than the wrappers above.
	 ''' </summary>
	 Function SafeRequest(ByRef ParaName,ByRef ParaType)
	SafeRequest=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest( ParaName, ParaType)
	End Function
	 Function FormatSQL(ByRef strChar)
	FormatSQL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL( strChar)
	End Function
	 Function disHTMLEncode2(ByRef fString)
	disHTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2( fString)
	End Function
 Function HTMLEncode2(ByRef fString)
	HTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2( fString)
	End Function
 Function dvHTMLEncode(ByRef fString)
	dvHTMLEncode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode( fString)
	End Function
 Function strGetTime(ByRef dDate)
	strGetTime=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime( dDate)
	End Function
 Function strGetDate(ByRef dDate)
	strGetDate=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate( dDate)
	End Function
 Function GetDateNum(ByRef dDate)
	GetDateNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum( dDate)
	End Function
 Function strGetTimeM(ByRef dDate)
	strGetTimeM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM( dDate)
	End Function
 Function strGetYM(ByRef dDate)
	strGetYM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM( dDate)
	End Function
 Function strGetTimeHN(ByRef dDate)
	strGetTimeHN=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN( dDate)
	End Function
 Function strGetTimeDHMS(ByRef intTimeS)
	strGetTimeDHMS=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS( intTimeS)
	End Function
 Function GetRandNum(ByRef intNum)
	GetRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum( intNum)
	End Function
 Function GetStrRandNum(ByRef intTotal,ByRef intNum)
	GetStrRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum( intTotal, intNum)
	End Function
 ''' <summary>
 ''' HtmlShop_Page_Init uses its result as the order number that links an HtmlShop_Order row to its
 ''' HtmlShop_OrderGoods row.
 ''' </summary>
 Function CreateSerial()
	CreateSerial=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
	End Function
 ''' <summary>
 ''' EnSunCode and DeSytavexKeyCode are separate callee routines; the wrapper does not pair or check
 ''' their inputs.
 ''' </summary>
 Function EnSunCode(ByRef strCryptThis)
	EnSunCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode( strCryptThis)
	End Function
 Function DeSytavexKeyCode(ByRef strEncrypted)
	DeSytavexKeyCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode( strEncrypted)
	End Function
 Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
	gotTopic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic( HtmlShop_Str, strlen, strend)
	End Function
 Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
	GetTabField=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField( TabName, StrLimit, FieldName)
	End Function
 Function GetAllSortID(ByRef intClassID)
	GetAllSortID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID( intClassID)
	End Function
 Function ReplaceGLable(ByRef strCode)
	ReplaceGLable=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable( strCode)
	End Function
 Function GetGlobalSub(ByRef intNum)
	GetGlobalSub=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub( intNum)
	End Function
 Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
	GetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL( strURL, strWebPath, intID)
	End Function
 Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
	SeoGetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL( strURL, strWebPath, intID, ClassSeo)
	End Function
 Function AbsoluteURL(ByRef strURL)
	AbsoluteURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL( strURL)
	End Function
 Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
	GetStr1D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D( strGX, str1D, intX)
	End Function
 Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
	GetStr2D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D( strGX, strGY, str2D, intX, intY)
	End Function
 ''' <summary>
 ''' Forwards to the FunctionSystem object. HtmlShop_Page_Init passes 1 as intNum and reads
 ''' Rows.Count, Rows(0)("username") and Rows(0)("Price") from the result, so the object returned
 ''' must expose those members.
 ''' </summary>
 Function GetAuctionRec(ByRef intAid,ByRef intNum)
	GetAuctionRec=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec( intAid, intNum)
	End Function
 ''' <summary>
 ''' Unlike the other function wrappers, this one forwards to the admin-check helper instead of the
 ''' connection helper.
 ''' </summary>
 Function ReplaceBadChar(ByRef strChar)
	ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar( strChar)
	End Function
 ''' <summary>
 ''' Closes the open auctions whose end has passed. The highest bid (GetAuctionRec) wins: its
 ''' member gets an order (HtmlShop_Order with one HtmlShop_OrderGoods line) for the product at
 ''' that price.
 ''' </summary>
 Public Sub HtmlShop_Page_Init()
	' Untyped locals, so member access on them such as bid.Rows is late-bound at run time.
	Dim k, bid, sid, cmd
	' Opens the shared connection that the SELECT and every UPDATE and INSERT in the loop run on.
	OpenConn()
	' Assigned through the rs property, so the table is stored on the connection helper.
	rs = New System.Data.DataTable()
	' Picks only auctions still in state 0 whose EndTime is before the database server's NOW().
	' The LEFT JOIN keeps an auction even when its product row is missing, and then ProNo and
	' ProName come back as DBNull. DataTable.Load reads the reader to the end before the loop,
	' which leaves the connection free for the commands run inside the loop.
	rs.Load(New MySqlConnector.MySqlCommand("SELECT a.aid, a.SN, a.pro_id, p.ProNo, p.ProName FROM HtmlShop_Auction a LEFT JOIN HtmlShop_Product p ON p.pro_id=a.pro_id WHERE a.state=0 AND a.EndTime < NOW()", conn).ExecuteReader())
	' Writes the page head and a five-column header; each auction then adds one row, and the loop
	' must close every row with the same column count.
	Response.Write("<html><head><meta charset=""utf-8""><title>结束到期拍卖</title></head><body><h3>结束到期拍卖</h3><table border=""1""><tr><th>拍卖编号</th><th>商品</th><th>得标会员</th><th>成交价</th><th>订单号</th></tr>")
	' Each k is a DataRow from the expired-auction query.
	For Each k In rs.Rows
		' The 1 asks for a single bid record; an empty result means the auction had no bids.
		bid = GetAuctionRec(CLng(k("aid")), 1)
		' The auction is set to state 1 before the bid check, so every selected auction is closed
		' whether or not it gets an order, and a later run no longer selects it because the query
		' requires state 0.
		cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Auction SET state=1 WHERE aid=@aid", conn)
		cmd.Parameters.AddWithValue("@aid", k("aid"))
		cmd.ExecuteNonQuery()
		' With no bid, the row spans the last three columns with a no-bid note and no order is
		' created.
		If bid.Rows.Count = 0 Then
			' ProName is concatenated with an empty string first so that a DBNull from the LEFT
			' JOIN becomes an empty string before encoding.
			Response.Write("<tr><td>" & Server.HtmlEncode(k("SN")) & "</td><td>" & Server.HtmlEncode("" & k("ProName")) & "</td><td colspan=""3"">无人出价</td></tr>")
		Else
			' One serial is drawn per winning auction and is bound as @sid in both INSERT
			' statements, which ties the order header to its goods line.
			sid = CreateSerial()
			' Both INSERTs run in one command and share its parameters. @price fills SumPay,
			' PayAll and the goods line's YourPrice, and ProNum is fixed at 1. For example, a
			' winning bid of 120 gives SumPay 120, PayAll 120 and a single line of quantity 1 at
			' 120.
			cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Order (sid, username, SumPay, PayAll, aid) VALUES (@sid, @username, @price, @price, @aid); " & _
				"INSERT INTO HtmlShop_OrderGoods (sid, ProID, ProNo, ProName, ProNum, YourPrice) VALUES (@sid, @ProID, @ProNo, @ProName, 1, @price)", conn)
			cmd.Parameters.AddWithValue("@sid", sid)
			' The winner is the member on the first row returned by GetAuctionRec.
			cmd.Parameters.AddWithValue("@username", bid.Rows(0)("username"))
			cmd.Parameters.AddWithValue("@price", bid.Rows(0)("Price"))
			cmd.Parameters.AddWithValue("@aid", k("aid"))
			cmd.Parameters.AddWithValue("@ProID", k("pro_id"))
			' The empty-string concatenation turns a DBNull ProNo from a missing product into an
			' empty string before it is bound; ProName gets the same treatment below.
			cmd.Parameters.AddWithValue("@ProNo", "" & k("ProNo"))
			cmd.Parameters.AddWithValue("@ProName", "" & k("ProName"))
			' One execution runs both INSERT statements, the order row and its goods line.
			cmd.ExecuteNonQuery()
			' The order number is written into the report so the new order can be found for this
			' auction.
			Response.Write("<tr><td>" & Server.HtmlEncode(k("SN")) & "</td><td>" & Server.HtmlEncode("" & k("ProName")) & "</td><td>" & Server.HtmlEncode(bid.Rows(0)("username")) & "</td><td>" & bid.Rows(0)("Price") & "</td><td>" & sid & "</td></tr>")
		End If
	Next
	' Runs after the loop because every command inside it used the shared connection.
	CloseConn()
	' The DataTable stays in memory after CloseConn, so its row count is still readable. It counts
	' every expired auction that was closed, including those with no bids: 3 expired auctions, one
	' of them without a bid, report 3.
	Response.Write("</table><p>共结束 " & rs.Rows.Count & " 个拍卖。</p></body></html>")
	End Sub
End Class
