' Runs the shop settings admin page and also acts as a host facade over shared helper objects. On
' load it registers itself as host, builds a _System_Conn and a _System_CheckAdmin that each
' receive that host, and then renders the page. The properties and wrapper functions below read,
' write or call through those helpers: _System_Conn and its nested ASPX_System_Function,
' ASPX_System_Const and ASPX_System_SetCookies objects, plus one wrapper that uses
' _System_CheckAdmin. They therefore work only between HtmlShop_InitIncludeFiles and
' HtmlShop_UnloadIncludeFiles. The page itself upserts posted settings into the HtmlShop_Config
' table, then redraws a form whose values come from a newly initialized _System_SystemConfig.
Imports System
Imports System.Data.OleDb
Imports System.IO

Partial Public Class _System_Config : Inherits System.Web.UI.Page

''' <summary>
''' Late-bound reference to the page acting as host. Page_Load sets it to Me, and
''' HtmlShop_InitIncludeFiles passes this same object to each helper so they can reach this page's
''' members.
''' </summary>
Public HtmlShop_Host_Class_Object
Public HtmlShop_Action
''' <summary>
''' Fields declared without an As clause are Object, so every use of them is late-bound. tempMsg is
''' assigned only by a successful save and is written into the page; when no save happened it is
''' Nothing and adds no text.
''' </summary>
Public WebContact,Style_CSS,Main_Style,OPTsearch,tempMsg,i
''' <summary>
''' HtmlShop_Page_Init reuses t and temp. In both loops t holds the current entry of ConfigNames.
''' temp first holds each MySqlCommand and then the _System_SystemConfig instance the form reads, so
''' the two uses must not overlap.
''' </summary>
Public MemShop,OtherSet,temp,t
Public SytavexShopXML
Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
''' <summary>
''' Created in HtmlShop_InitIncludeFiles and set back to Nothing on unload. Every forwarding
''' property and function dereferences it, so calling them outside that window raises a
''' NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Shared, so it can be read without a page instance. The getter returns a fixed string and keeps
''' no state.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0() As Object
Get
QShopWebCode0="QSHOP_WEB_CODE_0"
End Get
End Property
Public Shared ReadOnly Property QShopWebCode1() As Object
Get
QShopWebCode1="QSHOP_WEB_CODE_1"
End Get
End Property
''' <summary>
''' Each helper gets the host before its own HtmlShop_InitIncludeFiles runs, so that init can use
''' it. If this runs before HtmlShop_Host_Class_Object is set, the helpers receive Nothing.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
ASPX_System_Conn=New _System_Conn
ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
ASPX_System_CheckAdmin=New _System_CheckAdmin
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Mirrors the init: each helper tears down its own state before its reference is dropped.
''' Afterwards every forwarding member fails until HtmlShop_InitIncludeFiles runs again, and a
''' second call to this routine dereferences Nothing.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn=Nothing
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin=Nothing
End Sub

''' <summary>
''' These three steps must stay in this order. The host reference has to exist before the helpers
''' are built, and HtmlShop_Page_Init calls OpenConn and reads conn, which both need
''' ASPX_System_Conn to exist.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
HtmlShop_Host_Class_Object=Me
HtmlShop_InitIncludeFiles()
HtmlShop_Page_Init()
End Sub


''' <summary>
''' Passes straight through to the connection helper's conn. HtmlShop_Page_Init gives this value to
''' a MySqlConnector command, so after OpenConn it must be a connection that command accepts.
''' </summary>
Public Property conn() As Object
Get
conn=ASPX_System_Conn.conn
End Get
Set (Value As Object)
ASPX_System_Conn.conn=value
End Set
End Property
''' <summary>
''' Same passthrough pattern as conn. None of these properties keeps a value on the page itself; the
''' getter and setter both go to the helper.
''' </summary>
Public Property connstr() As Object
Get
connstr=ASPX_System_Conn.connstr
End Get
Set (Value As Object)
ASPX_System_Conn.connstr=value
End Set
End Property
Public Property db() As Object
Get
db=ASPX_System_Conn.db
End Get
Set (Value As Object)
ASPX_System_Conn.db=value
End Set
End Property
''' <summary>
''' rs, rs1 and rs2 are forwarded the same way. Because the value lives on the helper, a value set
''' here is the one any other code reading ASPX_System_Conn sees, and the reverse also holds.
''' </summary>
Public Property rs() As Object
Get
rs=ASPX_System_Conn.rs
End Get
Set (Value As Object)
ASPX_System_Conn.rs=value
End Set
End Property
Public Property rs1() As Object
Get
rs1=ASPX_System_Conn.rs1
End Get
Set (Value As Object)
ASPX_System_Conn.rs1=value
End Set
End Property
Public Property rs2() As Object
Get
rs2=ASPX_System_Conn.rs2
End Get
Set (Value As Object)
ASPX_System_Conn.rs2=value
End Set
End Property
Public Property sql() As Object
Get
sql=ASPX_System_Conn.sql
End Get
Set (Value As Object)
ASPX_System_Conn.sql=value
End Set
End Property
Public Property g_Key() As Object
Get
g_Key=ASPX_System_Conn.g_Key
End Get
Set (Value As Object)
ASPX_System_Conn.g_Key=value
End Set
End Property
Public Property ProPrice() As Object
Get
ProPrice=ASPX_System_Conn.ProPrice
End Get
Set (Value As Object)
ASPX_System_Conn.ProPrice=value
End Set
End Property
''' <summary>
''' From here the properties reach two levels deeper, into
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. A set writes straight into that object,
''' so it changes the value for everything that shares the same connection helper, not only for this
''' page.
''' </summary>
Public Property IsSqlDataBase() As Object
Get
IsSqlDataBase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=value
End Set
End Property
Public Property DEF_FSOname() As Object
Get
DEF_FSOname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=value
End Set
End Property
Public Property DEF_SQLserver() As Object
Get
DEF_SQLserver=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=value
End Set
End Property
Public Property DEF_SQLdatabase() As Object
Get
DEF_SQLdatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=value
End Set
End Property
Public Property DEF_SQLusername() As Object
Get
DEF_SQLusername=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=value
End Set
End Property
Public Property DEF_SQLpassword() As Object
Get
DEF_SQLpassword=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=value
End Set
End Property
Public Property DEF_ShopDatabase() As Object
Get
DEF_ShopDatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=value
End Set
End Property
Public Property DEF_QShopWebKey() As Object
Get
DEF_QShopWebKey=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=value
End Set
End Property
Public Property DEF_KeyID() As Object
Get
DEF_KeyID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=value
End Set
End Property
Public Property EnableSiteManageCode() As Object
Get
EnableSiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=value
End Set
End Property
Public Property SiteManageCode() As Object
Get
SiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=value
End Set
End Property
Public Property weburl() As Object
Get
weburl=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=value
End Set
End Property
Public Property HomePage() As Object
Get
HomePage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=value
End Set
End Property
Public Property HTMLname() As Object
Get
HTMLname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=value
End Set
End Property
Public Property TemplateON() As Object
Get
TemplateON=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=value
End Set
End Property
Public Property GradeName() As Object
Get
GradeName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=value
End Set
End Property
Public Property PriceName() As Object
Get
PriceName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=value
End Set
End Property
Public Property Magazine() As Object
Get
Magazine=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=value
End Set
End Property
Public Property Discount0() As Object
Get
Discount0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=value
End Set
End Property
Public Property PriceNo0() As Object
Get
PriceNo0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=value
End Set
End Property
Public Property PriceShow0() As Object
Get
PriceShow0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=value
End Set
End Property
Public Property SP() As Object
Get
SP=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=value
End Set
End Property
Public Property epaymin() As Object
Get
epaymin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=value
End Set
End Property
Public Property DepositOutMin() As Object
Get
DepositOutMin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=value
End Set
End Property
Public Property epay_key() As Object
Get
epay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=value
End Set
End Property
Public Property epay_v_mid() As Object
Get
epay_v_mid=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=value
End Set
End Property
Public Property alipay_key() As Object
Get
alipay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=value
End Set
End Property
Public Property alipay_email() As Object
Get
alipay_email=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=value
End Set
End Property
Public Property alipay_yck() As Object
Get
alipay_yck=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=value
End Set
End Property
Public Property alipay_partner() As Object
Get
alipay_partner=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=value
End Set
End Property
Public Property HDFKcity() As Object
Get
HDFKcity=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=value
End Set
End Property
Public Property HDFKcityAll() As Object
Get
HDFKcityAll=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=value
End Set
End Property
Public Property lookpage() As Object
Get
lookpage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=value
End Set
End Property
Public Property looknewspage() As Object
Get
looknewspage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=value
End Set
End Property
Public Property PnoNews() As Object
Get
PnoNews=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=value
End Set
End Property
Public Property ClassSeoFolder() As Object
Get
ClassSeoFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=value
End Set
End Property
Public Property ProductFolder() As Object
Get
ProductFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=value
End Set
End Property
Public Property NewFolder() As Object
Get
NewFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=value
End Set
End Property
Public Property OtherHtmlName() As Object
Get
OtherHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=value
End Set
End Property
Public Property NewProHtmlName() As Object
Get
NewProHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=value
End Set
End Property
Public Property ClassSeoISPY() As Object
Get
ClassSeoISPY=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=value
End Set
End Property
Public Property ClassSeoOK() As Object
Get
ClassSeoOK=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=value
End Set
End Property
Public Property LookPic() As Object
Get
LookPic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=value
End Set
End Property
Public Property LookPicture() As Object
Get
LookPicture=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=value
End Set
End Property
Public Property OtherPicw() As Object
Get
OtherPicw=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=value
End Set
End Property
Public Property OtherPich() As Object
Get
OtherPich=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=value
End Set
End Property
''' <summary>
''' The remaining properties forward to ASPX_System_Conn.ASPX_System_SetCookies instead of the
''' constants object. They need that nested object to be non-Nothing as well as ASPX_System_Conn
''' itself.
''' </summary>
Public Property MyHost() As Object
Get
MyHost=ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.MyHost=value
End Set
End Property
Public Property DEF_shopCookies() As Object
Get
DEF_shopCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=value
End Set
End Property
Public Property DEF_CartCookies() As Object
Get
DEF_CartCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=value
End Set
End Property
Public Property DEF_shopsession() As Object
Get
DEF_shopsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=value
End Set
End Property
Public Property DEF_CommendCookies() As Object
Get
DEF_CommendCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=value
End Set
End Property
Public Property DEF_HitCookies() As Object
Get
DEF_HitCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=value
End Set
End Property
Public Property DEF_POPerCookies() As Object
Get
DEF_POPerCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=value
End Set
End Property
Public Property DEF_BrowseCookies() As Object
Get
DEF_BrowseCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=value
End Set
End Property
Public Property servName() As Object
Get
servName=ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.servName=value
End Set
End Property
Public Property Csbefore() As Object
Get
Csbefore=ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=value
End Set
End Property
Public Property DEF_AdminCookies() As Object
Get
DEF_AdminCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=value
End Set
End Property
Public Property DEF_Adminsession() As Object
Get
DEF_Adminsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=value
End Set
End Property
Public Property DEF_Adminrank() As Object
Get
DEF_Adminrank=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=value
End Set
End Property
Public Property DEF_tempCookies() As Object
Get
DEF_tempCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set (Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=value
End Set
End Property

''' <summary>
''' OpenConn and CloseConn bracket database work; HtmlShop_Page_Init calls them around its save
''' step.
''' </summary>
Public Sub OpenConn()
ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' The functions from here on are thin wrappers. Each returns whatever the same-named method of
''' ASPX_System_Function returns and adds no logic of its own.
''' </summary>
Public Function CheckSytavexHtmlShop()
CheckSytavexHtmlShop=ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' Untyped parameters are Object, and ByRef carries through the wrapper. If the helper assigns to a
''' parameter, the caller's own variable changes too.
''' </summary>
Function Checkfile(byRef Filepath)
Checkfile=ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
Function ReadText(byRef Fileurl,byRef Charset)
ReadText=ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
End Function
Function getEnglish(byRef HtmlShop_Str)
getEnglish=ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function
Function pinyin(byRef chinese)
pinyin=ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function
Function ReplaceConstChar(byRef strChar)
ReplaceConstChar=ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function
Function getFileContents(byRef strIncludeFile)
getFileContents=ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function
Function setFileContents(byRef strIncludeFile,byRef text)
setFileContents=ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
End Function
Function opFileExist(byRef strFilePathName)
opFileExist=ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function
Function opPathExist(byRef strFilePath)
opPathExist=ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function
Function CreateTxtFile(byRef strFilePathName)
CreateTxtFile=ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function
Function CreateDIR(byRef LocalPath)
CreateDIR=ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function
Function getHTTPPage(byRef Path)
getHTTPPage=ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function
Function GetBody(byRef url)
GetBody=ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function
Function BytesToBstr(byRef body,byRef Cset)
BytesToBstr=ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function
Function URLtoHTML(byRef strPageURL,byRef strTargetPathFile)
URLtoHTML=ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function
Function ShowPageNav(byRef pages,byRef page,byRef pno,byRef total,byRef strlink)
ShowPageNav=ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
End Function
Function ShowPageNav1(byRef intTotalNum,byRef intPerPageNum,byRef intCurrentPage,byRef strLink)
ShowPageNav1=ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
End Function
Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
SelectProClass=ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
End Function
Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
BatchSelectProClass=ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
End Function
Public Function UpdateClassProNum()
UpdateClassProNum=ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
ShowActionMsg=ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
AutoConfirm=ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
ShowPage=ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
JoinChar=ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
Savefile=ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
MessageError=ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' From here the wrappers call ASPX_System_FunctionGlobal, a further object nested inside
''' ASPX_System_Function.
''' </summary>
Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
SafeRequest=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
FormatSQL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function
Public Function disHTMLEncode2(ByRef fString)
disHTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function
Public Function HTMLEncode2(ByRef fString)
HTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function
Public Function dvHTMLEncode(ByRef fString)
dvHTMLEncode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function
Public Function strGetTime(ByRef dDate)
strGetTime=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function
Public Function strGetDate(ByRef dDate)
strGetDate=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function
Public Function GetDateNum(ByRef dDate)
GetDateNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function
Public Function strGetTimeM(ByRef dDate)
strGetTimeM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function
Public Function strGetYM(ByRef dDate)
strGetYM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function
Public Function strGetTimeHN(ByRef dDate)
strGetTimeHN=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function
Public Function strGetTimeDHMS(ByRef intTimeS)
strGetTimeDHMS=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function
Public Function GetRandNum(ByRef intNum)
GetRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function
Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
GetStrRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
End Function
Public Function CreateSerial()
CreateSerial=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
EnSunCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
DeSytavexKeyCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
gotTopic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
End Function
Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
GetTabField=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
End Function
Public Function GetAllSortID(ByRef intClassID)
GetAllSortID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function
Public Function ReplaceGLable(ByRef strCode)
ReplaceGLable=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function
Public Function GetGlobalSub(ByRef intNum)
GetGlobalSub=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function
Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
GetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function
Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
SeoGetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL)
AbsoluteURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
GetStr1D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
End Function
Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
GetStr2D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
End Function
''' <summary>
''' GetAuctionRec is the only wrapper that goes to ASPX_System_FunctionSystem.
''' </summary>
Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
GetAuctionRec=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
End Function
''' <summary>
''' The only wrapper that forwards to ASPX_System_CheckAdmin instead of the connection helper.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
''' <summary>
''' The shop settings that _System_SystemConfig loads, one row of HtmlShop_Config a setting, in
''' groups; an entry starting with "#" is a group's title. The site messages (MsgSet, MsgSubject)
''' are set on their own page.
''' </summary>
Const ConfigNames = "#联系信息,WebName,WebDomain,WebContact,WebLogo,WebBannerHTML,WebNotify," & _
    "#风格设置,StyleCss,StylePath,CssFileName,MainColor,MainPic,StyleMain,PictureSize,MainWidth," & _
    "#搜索选项,OPTsearch,orderbyPRO,NewProDate," & _
    "#会员购物,MemShop,RegMsg,RegScore,RecScore,Score2Desposit,DeliveryMin,Score2VIP,DFneedFee,Income2Desposit,RegNeedPass,RegPassTimes,ExitTimes," & _
    "#其他设置,OtherSet,GBookEditTerm,HTMLon,MailSMTP,MailName,MailPWD,MailSign,MailType"

''' <summary>
''' The shop settings form: saving stores each posted setting as its row (Name, Value), and the
''' form shows the settings as _System_SystemConfig reads them back.
''' </summary>
Public Sub HtmlShop_Page_Init()
' The connection opens on every request, including a plain visit with nothing to save. It is
' closed again before the form is built.
OpenConn()
' Only a post from the form below carries Action=Save, through its hidden field. Any other request
' skips straight to rendering.
If Request.Form("Action") = "Save" Then
' Split yields 42 entries here: 5 group titles and 37 setting names. This works because each
' continued piece of the constant ends with a comma inside the quotes; dropping one of those
' commas would fuse two names into a single key.
For Each t In Split(ConfigNames, ",")
' Group titles are skipped, and so is any name the request did not post. Request.Form returns
' Nothing for an absent field, so a partial post changes only the settings it includes.
If Left(t, 1) <> "#" And Not Request.Form(t) Is Nothing Then
' One statement either inserts or updates. With MySQL's ON DUPLICATE KEY UPDATE, a Name that
' collides with an existing unique key has its Value overwritten, so this relies on Name being a
' unique or primary key of HtmlShop_Config; without such a key, each save would add another row.
' For example, posting WebName=ABC leaves the row (WebName, ABC) whether or not that row existed
' before.
temp = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Config (Name, Value) VALUES (@name, @value) ON DUPLICATE KEY UPDATE Value=@value", conn)
' Name and value are sent as parameters rather than pasted into the SQL text, so quotes or other
' special characters in a posted value are stored literally. The single @value binding fills both
' places it appears in the statement.
temp.Parameters.AddWithValue("@name", t)
temp.Parameters.AddWithValue("@value", Request.Form(t))
' Each setting costs one round trip, up to 37 statements on a full post. No transaction wraps
' them, so a failure partway through leaves the earlier settings already saved.
temp.ExecuteNonQuery()
End If
Next
' Reached only after every statement ran without throwing; the message appears above the form in
' the response to the save.
tempMsg = "<p class=""msg"">商城设置已保存。</p>"
End If
' By this point every write has executed. The form is then drawn from _System_SystemConfig, not
' from the posted values.
CloseConn()
' temp switches here from the last command to a settings object. That object gets this page as
' host before its init runs, the same pattern HtmlShop_InitIncludeFiles uses for the helpers.
temp = New _System_SystemConfig()
temp.HtmlShop_Host_Class_Object = Me
temp.HtmlShop_InitIncludeFiles()
' The form posts back to this page with the hidden Action field, which is what sends the next
' request into the save branch.
Response.Write("<html><head><meta charset=""utf-8""><title>商城设置</title></head><body><h3>商城设置</h3>" & tempMsg & _
"<form method=""post"" action=""_System_Config.aspx""><input type=""hidden"" name=""Action"" value=""Save""><table>")
For Each t In Split(ConfigNames, ",")
' Entries that start with # become header rows spanning both columns. Mid(t, 2) drops the marker,
' so an entry #X is shown as X.
If Left(t, 1) = "#" Then
Response.Write("<tr><th colspan=""2"">" & Mid(t, 2) & "</th></tr>")
Else
' Each textarea is named after its setting, the same key the save loop reads from Request.Form.
' CallByName reads the member of that name on temp at run time, so every setting name in
' ConfigNames must be a readable member of _System_SystemConfig or rendering throws. The string
' concatenation turns the value into text for Server.HtmlEncode, which escapes characters such as
' < and & so a stored value cannot close the textarea early.
Response.Write("<tr><td>" & t & "</td><td><textarea name=""" & t & """ rows=""2"" cols=""60"">" & Server.HtmlEncode("" & CallByName(temp, t, CallType.Get)) & "</textarea></td></tr>")
End If
Next
' Adds the submit button and closes the table, form and document opened by the first
' Response.Write.
Response.Write("</table><p><input type=""submit"" value=""保存""></p></form></body></html>")
End Sub
End Class
