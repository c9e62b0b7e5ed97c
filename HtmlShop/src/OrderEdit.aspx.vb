'#########页面事件和函数#########
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports HtmlShop.HtmlShop_Function, HtmlShop.HtmlShop_Const, HtmlShop.HtmlShop_FunctionGlobal, HtmlShop.HtmlShop_FunctionSystem
Partial Public Class _System_OrderEdit
Inherits System.Web.UI.Page
''' <summary>
''' Holds this page as Object. Each helper gets this same reference in HtmlShop_InitIncludeFiles, so
''' it has to be set before that runs.
''' </summary>
Public HtmlShop_Host_Class_Object As Object
''' <summary>
''' Set to a new helper on each HtmlShop_InitIncludeFiles call. A second call replaces the helper,
''' so the conn, rs, rs1, rs2 and settings the earlier helper held are no longer reached through the
''' forwarding members.
''' </summary>
Public ASPX_System_Conn as _System_Conn
''' <summary>
''' Built and released separately from ASPX_System_Conn, so either field can be Nothing while the
''' other is set. Each member below depends on only one of the two.
''' </summary>
Public ASPX_System_CheckAdmin as _System_CheckAdmin
''' <summary>
''' The order matters. The host reference is set first because HtmlShop_InitIncludeFiles copies it
''' into each helper. HtmlShop_Page_Init comes last because every forwarded member below
''' dereferences a helper field, and that field is Nothing until the helpers exist.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
' Me is this page instance, and both helpers end up holding this one reference rather than
' separate objects.
HtmlShop_Host_Class_Object=Me
HtmlShop_InitIncludeFiles()
HtmlShop_Page_Init()
End Sub
'****Class 类初始化
Public Sub HtmlShop_InitIncludeFiles()
' The connection helper is the root for almost everything in this class. The database fields, the
' constants, the cookie settings and nearly all functions are reached through it.
ASPX_System_Conn=New _System_Conn()
ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
' Of the members below, only ReplaceBadChar is routed through this helper.
ASPX_System_CheckAdmin=New _System_CheckAdmin()
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub

'****Class 类析构
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn=Nothing
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin=Nothing
End Sub

''' <summary>
''' Shared, so it can be read without a page instance and never touches the helpers. It returns by
''' assigning to its own name, the same way every other member in this class does.
''' </summary>
Public Shared ReadOnly Property ElreLorWebCode0() As Object
Get
ElreLorWebCode0=""
End Get
End Property
Public Shared ReadOnly Property ElreLorWebCode1() As Object
Get
ElreLorWebCode1=""
End Get
End Property

'%%%%类属性自定义开始%%%%
Public Property conn() As Object
Get
' Like every property in this block, this one stores nothing on the page, and both getter and
' setter go straight to a helper. A value set here is the same value the helper sees. Access
' before HtmlShop_InitIncludeFiles or after HtmlShop_UnloadIncludeFiles throws a
' NullReferenceException. All of these properties are typed Object, so comparisons and arithmetic
' on them are late bound, and a wrong type only shows up at run time.
conn=ASPX_System_Conn.conn
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.conn=Value
End Set
End Property
Public Property connstr() As Object
Get
connstr=ASPX_System_Conn.connstr
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.connstr=Value
End Set
End Property
Public Property db() As Object
Get
db=ASPX_System_Conn.db
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.db=Value
End Set
End Property
Public Property rs() As Object
Get
' The getter reads the helper's field on every access. A local variable that took rs earlier keeps
' the old object if the helper later assigns a new one to rs.
rs=ASPX_System_Conn.rs
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.rs=Value
End Set
End Property
''' <summary>
''' rs, rs1 and rs2 map to three separate helper fields, so assigning through rs1 leaves whatever rs
''' currently holds untouched.
''' </summary>
Public Property rs1() As Object
Get
rs1=ASPX_System_Conn.rs1
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.rs1=Value
End Set
End Property
Public Property rs2() As Object
Get
rs2=ASPX_System_Conn.rs2
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.rs2=Value
End Set
End Property
Public Property sql() As Object
Get
sql=ASPX_System_Conn.sql
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.sql=Value
End Set
End Property
Public Property g_Key() As Object
Get
g_Key=ASPX_System_Conn.g_Key
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.g_Key=Value
End Set
End Property
Public Property ProPrice() As Object
Get
ProPrice=ASPX_System_Conn.ProPrice
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ProPrice=Value
End Set
End Property
''' <summary>
''' From here on the chain goes two levels deeper, through the function helper to its constants
''' object. The setter writes into that object, so any code reading the same setting through the
''' connection helper sees the change.
''' </summary>
Public Property IsSqlDataBase() As Object
Get
IsSqlDataBase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase=Value
End Set
End Property
Public Property DEF_FSOname() As Object
Get
DEF_FSOname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname=Value
End Set
End Property
Public Property DEF_SQLserver() As Object
Get
DEF_SQLserver=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver=Value
End Set
End Property
Public Property DEF_SQLdatabase() As Object
Get
DEF_SQLdatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase=Value
End Set
End Property
Public Property DEF_SQLusername() As Object
Get
DEF_SQLusername=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername=Value
End Set
End Property
Public Property DEF_SQLpassword() As Object
Get
DEF_SQLpassword=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword=Value
End Set
End Property
Public Property DEF_ShopDatabase() As Object
Get
DEF_ShopDatabase=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase=Value
End Set
End Property
''' <summary>
''' The page property name and the constant's member name differ here (DEF_ElreLorWebKey against
''' DEF_QShopWebKey), so a search for one name does not find the other.
''' </summary>
Public Property DEF_ElreLorWebKey() As Object
Get
DEF_ElreLorWebKey=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey=Value
End Set
End Property
Public Property DEF_KeyID() As Object
Get
DEF_KeyID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID=Value
End Set
End Property
Public Property EnableSiteManageCode() As Object
Get
EnableSiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode=Value
End Set
End Property
Public Property SiteManageCode() As Object
Get
SiteManageCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode=Value
End Set
End Property
Public Property weburl() As Object
Get
weburl=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl=Value
End Set
End Property
Public Property HomePage() As Object
Get
HomePage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage=Value
End Set
End Property
Public Property HTMLname() As Object
Get
HTMLname=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname=Value
End Set
End Property
Public Property TemplateON() As Object
Get
TemplateON=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON=Value
End Set
End Property
Public Property GradeName() As Object
Get
GradeName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName=Value
End Set
End Property
Public Property PriceName() As Object
Get
PriceName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName=Value
End Set
End Property
Public Property Magazine() As Object
Get
Magazine=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine=Value
End Set
End Property
Public Property Discount0() As Object
Get
Discount0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0=Value
End Set
End Property
Public Property PriceNo0() As Object
Get
PriceNo0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0=Value
End Set
End Property
Public Property PriceShow0() As Object
Get
PriceShow0=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0=Value
End Set
End Property
Public Property SP() As Object
Get
SP=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP=Value
End Set
End Property
Public Property epaymin() As Object
Get
epaymin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin=Value
End Set
End Property
Public Property DepositOutMin() As Object
Get
DepositOutMin=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin=Value
End Set
End Property
Public Property epay_key() As Object
Get
epay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key=Value
End Set
End Property
Public Property epay_v_mid() As Object
Get
epay_v_mid=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid=Value
End Set
End Property
Public Property alipay_key() As Object
Get
alipay_key=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key=Value
End Set
End Property
Public Property alipay_email() As Object
Get
alipay_email=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email=Value
End Set
End Property
Public Property alipay_yck() As Object
Get
alipay_yck=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck=Value
End Set
End Property
Public Property alipay_partner() As Object
Get
alipay_partner=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner=Value
End Set
End Property
Public Property HDFKcity() As Object
Get
HDFKcity=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity=Value
End Set
End Property
Public Property HDFKcityAll() As Object
Get
HDFKcityAll=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll=Value
End Set
End Property
Public Property lookpage() As Object
Get
lookpage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage=Value
End Set
End Property
Public Property looknewspage() As Object
Get
looknewspage=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage=Value
End Set
End Property
Public Property PnoNews() As Object
Get
PnoNews=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews=Value
End Set
End Property
Public Property ClassSeoFolder() As Object
Get
ClassSeoFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder=Value
End Set
End Property
Public Property ProductFolder() As Object
Get
ProductFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder=Value
End Set
End Property
Public Property NewFolder() As Object
Get
NewFolder=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder=Value
End Set
End Property
Public Property OtherHtmlName() As Object
Get
OtherHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName=Value
End Set
End Property
Public Property NewProHtmlName() As Object
Get
NewProHtmlName=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName=Value
End Set
End Property
Public Property ClassSeoISPY() As Object
Get
ClassSeoISPY=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY=Value
End Set
End Property
Public Property ClassSeoOK() As Object
Get
ClassSeoOK=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK=Value
End Set
End Property
Public Property LookPic() As Object
Get
LookPic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic=Value
End Set
End Property
Public Property LookPicture() As Object
Get
LookPicture=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture=Value
End Set
End Property
Public Property OtherPicw() As Object
Get
OtherPicw=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw=Value
End Set
End Property
Public Property OtherPich() As Object
Get
OtherPich=ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich=Value
End Set
End Property
''' <summary>
''' These settings come from the cookie helper on the connection helper, a different member from the
''' constants object used above, so they need only the connection helper and that member to be set.
''' </summary>
Public Property MyHost() As Object
Get
MyHost=ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.MyHost=Value
End Set
End Property
Public Property DEF_shopCookies() As Object
Get
DEF_shopCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies=Value
End Set
End Property
Public Property DEF_CartCookies() As Object
Get
DEF_CartCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies=Value
End Set
End Property
Public Property DEF_shopsession() As Object
Get
DEF_shopsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession=Value
End Set
End Property
Public Property DEF_CommendCookies() As Object
Get
DEF_CommendCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies=Value
End Set
End Property
Public Property DEF_HitCookies() As Object
Get
DEF_HitCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies=Value
End Set
End Property
Public Property DEF_POPerCookies() As Object
Get
DEF_POPerCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies=Value
End Set
End Property
Public Property DEF_BrowseCookies() As Object
Get
DEF_BrowseCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies=Value
End Set
End Property
Public Property servName() As Object
Get
servName=ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.servName=Value
End Set
End Property
Public Property Csbefore() As Object
Get
Csbefore=ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.Csbefore=Value
End Set
End Property
Public Property DEF_AdminCookies() As Object
Get
DEF_AdminCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies=Value
End Set
End Property
Public Property DEF_Adminsession() As Object
Get
DEF_Adminsession=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession=Value
End Set
End Property
Public Property DEF_Adminrank() As Object
Get
DEF_Adminrank=ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank=Value
End Set
End Property
Public Property DEF_tempCookies() As Object
Get
DEF_tempCookies=ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set(ByVal Value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies=Value
End Set
End Property
'%%%%类属性自定义结束%%%%
'%%%%类方法自定义开始%%%%
'建立数据库连接
Public Sub OpenConn()
' Only forwards the call. The conn, rs, rs1 and rs2 properties above read the fields of this same
' helper.
ASPX_System_Conn.OpenConn()
End Sub

'关闭数据库连接
Public Sub CloseConn()
' Forwards to the same helper that OpenConn uses, so both calls act on the one connection object
' reached through ASPX_System_Conn.
ASPX_System_Conn.CloseConn()
End Sub

'验证合法应用
Public Function CheckSytavexHtmlShop()
' Forwards to the function helper and returns its result unchanged, so the page adds no check of
' its own.
CheckSytavexHtmlShop=ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function

'判断文件是否存在
Public Function Checkfile(ByRef Filepath)
' Every wrapper from here down takes its arguments ByRef and passes them straight on. If the
' helper's parameter is also ByRef, an assignment the helper makes to it reaches the caller's own
' variable, not a copy.
Checkfile=ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function

'读取文本
Public Function ReadText(ByRef Fileurl,ByRef Charset)
ReadText=ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
End Function

'转换英文
Public Function getEnglish(ByRef HtmlShop_Str)
getEnglish=ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function

'转换拼音
Public Function pinyin(ByRef chinese)
pinyin=ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function

'替换常用的特殊字符
Public Function ReplaceConstChar(ByRef strChar)
ReplaceConstChar=ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function

'取得文件内容
Public Function getFileContents(ByRef strIncludeFile)
getFileContents=ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function

'写文件内容
Public Function setFileContents(ByRef strIncludeFile,ByRef text)
setFileContents=ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
End Function

'文件是否存在
Public Function opFileExist(ByRef strFilePathName)
opFileExist=ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function

'文件夹是否存在
Public Function opPathExist(ByRef strFilePath)
opPathExist=ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function

'新建文件
Public Function CreateTxtFile(ByRef strFilePathName)
CreateTxtFile=ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function

'创建文件夹
Public Function CreateDIR(ByRef LocalPath)
CreateDIR=ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function

'读取HTTP页面HTML代码
Public Function getHTTPPage(ByRef Path)
getHTTPPage=ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function

'读取地址到内存
Public Function GetBody(ByRef url)
GetBody=ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function

'Unicode解Unicode码、UTF-8解UTF-8码
Public Function BytesToBstr(ByRef body,ByRef Cset)
BytesToBstr=ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
End Function

'远程HTML下载到本地
Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
URLtoHTML=ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function

'静态化分页
Public Function ShowPageNav(ByRef pages,ByRef page,ByRef pno,ByRef total,ByRef strlink)
' Takes five arguments in a different order from ShowPageNav1 below, so the two cannot be swapped
' at a call site without rearranging the arguments.
ShowPageNav=ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
End Function

'分页
Public Function ShowPageNav1(ByRef intTotalNum,ByRef intPerPageNum,ByRef intCurrentPage,ByRef strLink)
' Arguments are total rows, rows per page, current page and link, in that order. ShowPageNav above
' instead takes pages, page, pno, total and link.
ShowPageNav1=ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
End Function

'主类别选择
Public Function SelectProClass(ByRef strSname,ByRef intSelectedID,ByRef strDispID0)
SelectProClass=ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
End Function

'主类别批量选择
Public Function BatchSelectProClass(ByRef strSname,ByRef intSelectedID)
BatchSelectProClass=ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
End Function

'更新产品资料库
Public Function UpdateClassProNum()
UpdateClassProNum=ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function

'显示提示信息
Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
ShowActionMsg=ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
End Function

'自动确认签收
Public Function AutoConfirm(ByRef intDays)
AutoConfirm=ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function

'显示网页下拉分页列表
Public Function ShowPage(ByRef sfilename,ByRef totalnumber,ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
' HtmlShop_Page_Init calls this wrapper last, with the row count from the COUNT query and the same
' MaxPerPage used for the LIMIT. The navigation and the rows on the page therefore agree on page
' size.
ShowPage=ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
End Function

'更改URL末尾加?或&
Public Function JoinChar(ByRef strUrl)
JoinChar=ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function

'保存文件
Public Function Savefile(ByRef File_Body,ByRef File_Name,ByRef Cset)
Savefile=ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
End Function

''' <summary>
''' Same pass-through pattern as the rest. It returns whatever the function helper returns for the
''' given error text.
''' </summary>
Public Function MessageError(ByRef ErrorContent)
MessageError=ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function

'安全取得客户端提交数据
Public Function SafeRequest(ByRef ParaName,ByRef ParaType)
' From here down to GetStr2D, the wrappers go one level deeper, to the global function helper, so
' the whole chain from the connection helper to that object must already be built.
SafeRequest=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
End Function

'重组SQL语句中的特殊字符
Public Function FormatSQL(ByRef strChar)
FormatSQL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function

'反HTML标记
Public Function disHTMLEncode2(ByRef fString)
disHTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function

'HTML标记
Public Function HTMLEncode2(ByRef fString)
HTMLEncode2=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function

'处理HTML代码
Public Function dvHTMLEncode(ByRef fString)
dvHTMLEncode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function

'转换“yyyy-mm-dd”样式的日期为“yyyy年mm月dd日”样式
Public Function strGetTime(ByRef dDate)
strGetTime=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function

'转换为“yyyy-mm-dd”样式的日期
Public Function strGetDate(ByRef dDate)
strGetDate=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function

'转换为Long类型数
Public Function GetDateNum(ByRef dDate)
GetDateNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function

'转换为“mm/dd hh:nn”样式的日期
Public Function strGetTimeM(ByRef dDate)
strGetTimeM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function

'转换为“yyyy/mm”样式的日期
Public Function strGetYM(ByRef dDate)
strGetYM=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function

'转换为“hh:nn”样式的日期
Public Function strGetTimeHN(ByRef dDate)
strGetTimeHN=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function

'转换录入的时间为“天时分秒”
Public Function strGetTimeDHMS(ByRef intTimeS)
strGetTimeDHMS=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function

'得到随机数
Public Function GetRandNum(ByRef intNum)
GetRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function

'获取随机用户名
Public Function GetStrRandNum(ByRef intTotal,ByRef intNum)
GetStrRandNum=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
End Function

'创建密码编号
Public Function CreateSerial()
CreateSerial=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function

'文件版权授权认证
Public Function EnSunCode(ByRef strCryptThis)
EnSunCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function

'文件版权授权认证
Public Function DeSytavexKeyCode(ByRef strEncrypted)
DeSytavexKeyCode=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function

'取得标题栏
Public Function gotTopic(ByRef HtmlShop_Str,ByRef strlen,ByRef strend)
gotTopic=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
End Function

'得到扩展模型数据和栏目模型的字段串
Public Function GetTabField(ByRef TabName,ByRef StrLimit,ByRef FieldName)
GetTabField=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
End Function

'获取所有分类ID
Public Function GetAllSortID(ByRef intClassID)
GetAllSortID=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function

'替换全局变量
Public Function ReplaceGLable(ByRef strCode)
ReplaceGLable=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function

'获取全局变量
Public Function GetGlobalSub(ByRef intNum)
GetGlobalSub=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function

'url地址静态化处理
Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
GetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function

'SEOurl地址静态化处理
Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
SeoGetRealURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
End Function

'将相对路径转换为绝对路径
Public Function AbsoluteURL(ByRef strURL)
AbsoluteURL=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function

'从一维数组中取部分数据
Public Function GetStr1D(ByRef strGX,ByRef str1D,ByRef intX)
GetStr1D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
End Function

'从二维数组获取部分数据
Public Function GetStr2D(ByRef strGX,ByRef strGY,ByRef str2D,ByRef intX,ByRef intY)
GetStr2D=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
End Function

'获取竞价出价数据
Public Function GetAuctionRec(ByRef intAid,ByRef intNum)
' Goes to the system function helper instead of the global one, with the same dependency on the
' connection helper and its function helper.
GetAuctionRec=ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
End Function

'过滤字符
Public Function ReplaceBadChar(ByRef strChar)
' This is the only method routed through the admin check helper. It works only while
' ASPX_System_CheckAdmin is set, whatever the state of the connection helper.
ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

''' <summary>
''' The orders, MaxPerPage a page, found by the form's filters: state, member, goods, consignee,
''' province, city, address, phone, order dates, sums (PayAll), member grade (utype) and delivery
''' way (dtype); with the sums of the page (PageSum) and of all the orders found (TotalSum).
''' </summary>
Public Sub HtmlShop_Page_Init()
temp = Split("新订单|已确认|已付款|已发货|已完成|已取消|已退货", "|")
For i = 0 To UBound(temp)
stateTXT(i) = temp(i)
Next
' Request looks the name up across query string, form, cookies and server variables. Trim turns a
' missing value (Nothing) into an empty string, so an absent filter and an empty text box are
' treated alike: neither adds a condition below.
state = Trim(Request("state")) : namekey = Trim(Request("namekey")) : searchkey = Trim(Request("searchkey"))
dname = Trim(Request("dname")) : dprovince = Trim(Request("dprovince")) : dcity = Trim(Request("dcity")) : daddress = Trim(Request("daddress")) : dtel = Trim(Request("dtel"))
' sum1 and sum2 bound the order total, utype is the member grade and dtype is the delivery way.
' All four are checked with IsNumeric before use, so text such as "abc" is simply ignored rather
' than rejected.
dstart = Trim(Request("dstart")) : dend = Trim(Request("dend")) : sum1 = Trim(Request("sum1")) : sum2 = Trim(Request("sum2")) : utype = Trim(Request("utype")) : dtype = Trim(Request("dtype"))
OpenConn()
' A single command collects every filter parameter. The count query and the page query reuse it,
' so both see exactly the same filters and values.
rss = New MySqlConnector.MySqlCommand("", conn)
' temp now holds the SQL condition text instead of the label array. Starting empty means that with
' no filters both queries end with just "WHERE 1=1".
temp = ""
' IsNumeric rejects the empty value of the "all" option, so choosing "all" adds no condition.
' Choosing code 2 adds " AND state=@state" with "2" as the value.
If IsNumeric(state) Then temp = temp & " AND state=@state" : rss.Parameters.AddWithValue("@state", state)
' The search text is wrapped in % on both sides, so "li" becomes "%li%" and matches any username
' containing li. Characters such as % or _ typed into the box keep their LIKE meaning, since they
' are not escaped.
If namekey <> "" Then temp = temp & " AND username LIKE @namekey" : rss.Parameters.AddWithValue("@namekey", "%" & namekey & "%")
' One parameter value serves both placeholders, so a single search term is matched against either
' the product name or the product number. An order qualifies if any one of its goods rows matches.
If searchkey <> "" Then temp = temp & " AND sid IN (SELECT sid FROM HtmlShop_OrderGoods WHERE ProName LIKE @searchkey OR ProNo LIKE @searchkey)" : rss.Parameters.AddWithValue("@searchkey", "%" & searchkey & "%")
' The consignee, province, city, address and phone filters all follow the namekey pattern:
' substring match, skipped when empty.
If dname <> "" Then temp = temp & " AND Dname LIKE @dname" : rss.Parameters.AddWithValue("@dname", "%" & dname & "%")
If dprovince <> "" Then temp = temp & " AND Dprovince LIKE @dprovince" : rss.Parameters.AddWithValue("@dprovince", "%" & dprovince & "%")
If dcity <> "" Then temp = temp & " AND Dcity LIKE @dcity" : rss.Parameters.AddWithValue("@dcity", "%" & dcity & "%")
If daddress <> "" Then temp = temp & " AND Daddress LIKE @daddress" : rss.Parameters.AddWithValue("@daddress", "%" & daddress & "%")
If dtel <> "" Then temp = temp & " AND Dtel LIKE @dtel" : rss.Parameters.AddWithValue("@dtel", "%" & dtel & "%")
' The start date is inclusive. IsDate guards CDate, so unparseable text adds no lower bound
' instead of throwing.
If IsDate(dstart) Then temp = temp & " AND AddTime>=@dstart" : rss.Parameters.AddWithValue("@dstart", CDate(dstart))
' One day is added and the test is strict <. An end date D becomes AddTime < midnight after D, so
' an order placed at 23:59 on D is still counted. Without the extra day, every order from D itself
' would be lost.
If IsDate(dend) Then temp = temp & " AND AddTime<@dend" : rss.Parameters.AddWithValue("@dend", CDate(dend).AddDays(1))
' Both sum bounds are inclusive. With sum1=100 and sum2=500, orders of exactly 100 or 500 are
' kept. If sum1 is greater than sum2, no order can match, and the page shows zero rows and zero
' totals.
If IsNumeric(sum1) Then temp = temp & " AND PayAll>=@sum1" : rss.Parameters.AddWithValue("@sum1", CDbl(sum1))
If IsNumeric(sum2) Then temp = temp & " AND PayAll<=@sum2" : rss.Parameters.AddWithValue("@sum2", CDbl(sum2))
If IsNumeric(utype) Then temp = temp & " AND utype=@utype" : rss.Parameters.AddWithValue("@utype", utype)
If IsNumeric(dtype) Then temp = temp & " AND dway=@dtype" : rss.Parameters.AddWithValue("@dtype", dtype)
rss.CommandText = "SELECT COUNT(*), IFNULL(SUM(PayAll), 0) FROM HtmlShop_Order WHERE 1=1" & temp
rs = New System.Data.DataTable()
rs.Load(rss.ExecuteReader())
' An aggregate query without GROUP BY always returns exactly one row, even when nothing matches,
' so Rows(0) exists. Column 0 is the count and column 1 the sum.
totalPut = rs.Rows(0)(0) : TotalSum = rs.Rows(0)(1)
CurrentPage = Request("page")
' A missing or non-numeric page number falls back to the first page.
If Not IsNumeric(CurrentPage) Then CurrentPage = 1
' This catches numeric values under 1, such as 0, -3 or 0.5. There is no upper bound, so a page
' past the last one returns an empty table and a page sum of 0.
If CurrentPage < 1 Then CurrentPage = 1
' The same temp conditions make this page a slice of the rows the count covered. Rows with the
' highest id come first, and @skip and @take are the LIMIT offset and row count.
rss.CommandText = "SELECT sid, username, Dname, AddTime, PayAll, DPway, state FROM HtmlShop_Order WHERE 1=1" & temp & " ORDER BY id DESC LIMIT @skip, @take"
' With MaxPerPage 20, page 3 skips (3-1)*20 = 40 rows and shows rows 41 to 60. CLng rounds a
' fractional page with banker's rounding: 2.5 becomes 2 and 3.5 becomes 4.
rss.Parameters.AddWithValue("@skip", (CLng(CurrentPage) - 1) * MaxPerPage)
rss.Parameters.AddWithValue("@take", MaxPerPage)
rs = New System.Data.DataTable()
rs.Load(rss.ExecuteReader())
' The grade and delivery tables feed only the two dropdowns. They use their own unparameterized
' commands on the same open connection, not rss.
grade = New System.Data.DataTable()
grade.Load(New MySqlConnector.MySqlCommand("SELECT id, GradeName FROM HtmlShop_Grade ORDER BY id", conn).ExecuteReader())
dway = New System.Data.DataTable()
dway.Load(New MySqlConnector.MySqlCommand("SELECT deliveryid, DeliveryName FROM HtmlShop_Delivery ORDER BY deliveryid", conn).ExecuteReader())
' Every result needed for output is now held in the DataTables, so the connection can close before
' any HTML is written.
CloseConn()
Response.Write("<html><head><meta charset=""utf-8""><title>订单管理</title></head><body><h3>订单管理</h3>" & _
"<form method=""get"" action=""OrderEdit.aspx"">状态 <select name=""state""><option value="""">全部</option>")
For i = 0 To 6
' The value is compared as text. The empty string from "all" matches no code, so no status is
' marked selected and the browser shows the first option, "all".
Response.Write("<option value=""" & i & """" & IIf(state = CStr(i), " selected", "") & ">" & stateTXT(i) & "</option>")
Next
' Each echoed filter goes through Server.HtmlEncode, so quotes or angle brackets in the search
' text cannot end the value attribute. The form comes back filled in after a search.
Response.Write("</select> 会员 <input name=""namekey"" size=""10"" value=""" & Server.HtmlEncode(namekey) & """> 商品 <input name=""searchkey"" size=""10"" value=""" & Server.HtmlEncode(searchkey) & """>" & _
" 收货人 <input name=""dname"" size=""8"" value=""" & Server.HtmlEncode(dname) & """> 省份 <input name=""dprovince"" size=""6"" value=""" & Server.HtmlEncode(dprovince) & """>" & _
" 城市 <input name=""dcity"" size=""6"" value=""" & Server.HtmlEncode(dcity) & """> 地址 <input name=""daddress"" size=""10"" value=""" & Server.HtmlEncode(daddress) & """>" & _
" 电话 <input name=""dtel"" size=""10"" value=""" & Server.HtmlEncode(dtel) & """><br>下单日期 <input name=""dstart"" size=""10"" value=""" & Server.HtmlEncode(dstart) & """> 至 <input name=""dend"" size=""10"" value=""" & Server.HtmlEncode(dend) & """>" & _
" 金额 <input name=""sum1"" size=""6"" value=""" & Server.HtmlEncode(sum1) & """> 至 <input name=""sum2"" size=""6"" value=""" & Server.HtmlEncode(sum2) & """>" & _
" 会员等级 <select name=""utype""><option value="""">全部</option><option value=""0""" & IIf(utype = "0", " selected", "") & ">" & GradeName(0) & "</option>")
For Each t In grade.Rows
' The id is converted with CStr so it compares as text with utype, which came from the request as
' a string.
Response.Write("<option value=""" & t("id") & """" & IIf(utype = CStr(t("id")), " selected", "") & ">" & Server.HtmlEncode(t("GradeName")) & "</option>")
Next
Response.Write("</select> 配送方式 <select name=""dtype""><option value="""">全部</option>")
For Each t In dway.Rows
' The same selection rule as the grade list: the option whose delivery id equals dtype is marked
' selected.
Response.Write("<option value=""" & t("deliveryid") & """" & IIf(dtype = CStr(t("deliveryid")), " selected", "") & ">" & Server.HtmlEncode(t("DeliveryName")) & "</option>")
Next
Response.Write("</select> <input type=""submit"" value=""查询""></form><table border=""1""><tr><th>订单号</th><th>会员</th><th>收货人</th><th>下单时间</th><th>金额</th><th>付款方式</th><th>状态</th><th>操作</th></tr>")
PageSum = 0
For Each t In rs.Rows
' PayAll is added late-bound as an Object. The result stays numeric as long as each row's PayAll
' is a number.
PageSum = PageSum + t("PayAll")
' sid is URL-encoded inside each href and HTML-encoded in the visible text. AddTime is written
' unencoded, in the default date format of the server.
Response.Write("<tr><td><a href=""ViewOrder.aspx?sid=" & Server.UrlEncode(t("sid")) & """>" & Server.HtmlEncode(t("sid")) & "</a></td><td>" & Server.HtmlEncode(t("username")) & "</td><td>" & Server.HtmlEncode(t("Dname")) & "</td><td>" & t("AddTime") & "</td>" & _
"<td>" & SP & FormatNumber(t("PayAll"), 2) & "</td><td>" & Server.HtmlEncode(t("DPway")) & "</td><td class=""state"">" & stateTXT(t("state")) & "</td>" & _
"<td><a href=""ViewOrder.aspx?sid=" & Server.UrlEncode(t("sid")) & """>查看</a> <a href=""__.aspx?sid=" & Server.UrlEncode(t("sid")) & """>商品</a> <a href=""View_Bill.aspx?sid=" & Server.UrlEncode(t("sid")) & """ target=""_blank"">打印</a></td></tr>")
Next
' The page total and the grand total differ whenever there is more than one page. For example,
' with 45 matching orders and 20 per page, page 1 sums 20 orders while the grand total sums all
' 45.
Response.Write("</table><p>本页合计：" & SP & FormatNumber(PageSum, 2) & " 全部合计：" & SP & FormatNumber(TotalSum, 2) & "</p>")
' The unit text after the count reads "orders". The page name passed in is this page itself, so
' navigation links lead back here.
Response.Write(ShowPage("OrderEdit.aspx", totalPut, MaxPerPage, True, True, "个订单"))
Response.Write("</body></html>")
End Sub

End Class
