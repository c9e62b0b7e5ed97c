Imports System.Web.UI
Partial Public Class _System_UserMessage
	    Inherits Web.UI.Page
''' <summary>
''' Typed Object and assigned only in Page_Load. It is the reference through which the helpers
''' created in HtmlShop_InitIncludeFiles reach this page.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Page size for the message list. Because it is a constant it cannot be changed at run time, and
''' ShowPage receives a copy of it even though that parameter is ByRef.
''' </summary>
Public Const MaxPerPage = 20
    
''' <summary>
''' Declared without a type, so these fields are Object and bound late. Nothing here checks what is
''' stored in them.
''' </summary>
Public BKcolor, BTcolor, BJcolor, JScolor1, JScolor2, Lcolor, strwhere, tkey, owner, mtype, OPowner, OPtkey, OPmtype, Trs, MsgOwner
''' <summary>
''' Per-request paging state filled in by HtmlShop_Page_Init. page is the requested page number, 1
''' when missing or not numeric. totalPut is the count of matching messages, and strFileName is the
''' name handed to ShowPage as sfilename. MsgCommand reads page to compute the row offset, so page
''' must be set before any command is built.
''' </summary>
Public page, totalPut, strFileName
 
Public SytavexShopXML
Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode


''' <summary>
''' Creates each helper and hands it the host page before calling its own init, so that init can
''' already reach the page. The page keeps no connection or setting of its own. Until this runs,
''' ASPX_System_Conn is Nothing and every property and wrapper below throws NullReferenceException.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
' The connection helper is created first. Every forwarding member except ReplaceBadChar goes
' through this one object and the helpers hanging off it.
ASPX_System_Conn = new _System_Conn
ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object 
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
ASPX_System_CheckAdmin  = new _System_CheckAdmin
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object 
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub

''' <summary>
''' After this both helper fields are Nothing, so any later use of a forwarding member throws
''' NullReferenceException. Each helper is unloaded before its field is cleared because the unload
''' call needs the reference.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn = Nothing
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin = Nothing
End Sub




''' <summary>
''' Runs on every request, GET or POST alike, and renders the whole response itself. This page has
''' no other event handler, so each submit of the search form simply loads the page again with new
''' query values.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
' The page must be assigned here, before HtmlShop_InitIncludeFiles, because that method copies
' this field into each helper. In the other order the helpers would receive Nothing.
HtmlShop_Host_Class_Object = me
HtmlShop_InitIncludeFiles()
' HtmlShop_Page_Init runs last so that every forwarding property and function below already has a
' live ASPX_System_Conn and ASPX_System_CheckAdmin behind it.
HtmlShop_Page_Init()
End Sub
''' <summary>
''' Shared and parameterless, so it returns "" for every page instance and works before any helper
''' is set up.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0()
Get
QShopWebCode0 = ""
End Get
End Property
''' <summary>
''' Same shared, parameterless form as QShopWebCode0, with no link to either helper.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1()
Get
QShopWebCode1 = ""
End Get
End Property

''' <summary>
''' These are Nothing until HtmlShop_InitIncludeFiles creates them, and Nothing again after
''' HtmlShop_UnloadIncludeFiles.
''' </summary>
Public ASPX_System_Conn As _System_Conn
Public ASPX_System_CheckAdmin As _System_CheckAdmin

''' <summary>
''' The page holds no copy. Get and set go straight to ASPX_System_Conn, so a value set through this
''' property is the one the helper and every other holder of that helper see.
''' </summary>
Public Property conn()
Get
' MsgCommand and GradeOptions read this getter each time they build a command. Their commands
' therefore run on whatever connection object the helper holds at that moment, and the page calls
' OpenConn before building any of them.
conn = ASPX_System_Conn.conn
End Get
Set(ByVal value As Object)
ASPX_System_Conn.conn = value
End Set
End Property

Public Property connstr()
Get
connstr = ASPX_System_Conn.connstr
End Get
Set(ByVal value As Object)
ASPX_System_Conn.connstr = value
End Set
End Property

Public Property db()
Get
db = ASPX_System_Conn.db
End Get
Set(ByVal value As Object)
ASPX_System_Conn.db = value
End Set
End Property

''' <summary>
''' rs, rs1 and rs2 are the helper's own record set slots. Assigning one through the page replaces
''' what the helper holds in that slot.
''' </summary>
Public Property rs()
Get
' HtmlShop_Page_Init stores its message DataTable here. After the page has run, the helper's rs
' slot holds that table instead of whatever it held before.
rs = ASPX_System_Conn.rs
End Get
Set(ByVal value As Object)
ASPX_System_Conn.rs = value
End Set
End Property

Public Property rs1()
Get
rs1 = ASPX_System_Conn.rs1
End Get
Set(ByVal value As Object)
ASPX_System_Conn.rs1 = value
End Set
End Property

Public Property rs2()
Get
rs2 = ASPX_System_Conn.rs2
End Get
Set(ByVal value As Object)
ASPX_System_Conn.rs2 = value
End Set
End Property

Public Property sql()
Get
' HtmlShop_Page_Init and GradeOptions do not use this slot. Their SQL goes straight into
' MySqlCommand objects.
sql = ASPX_System_Conn.sql
End Get
Set(ByVal value As Object)
ASPX_System_Conn.sql = value
End Set
End Property

Public Property g_Key()
Get
g_Key = ASPX_System_Conn.g_Key
End Get
Set(ByVal value As Object)
ASPX_System_Conn.g_Key = value
End Set
End Property

Public Property ProPrice()
Get
ProPrice = ASPX_System_Conn.ProPrice
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ProPrice = value
End Set
End Property

''' <summary>
''' Settings from here down live on the constant holder reached through ASPX_System_Function. A set
''' changes only that in-memory object, and this class writes nothing to storage.
''' </summary>
Public Property IsSqlDataBase()
Get
' Each of these getters walks ASPX_System_Conn, then ASPX_System_Function, then ASPX_System_Const.
' A Nothing at any of the three levels throws NullReferenceException at the first member access.
IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
End Set
End Property

Public Property DEF_FSOname()
Get
DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
End Set
End Property

Public Property DEF_SQLserver()
Get
DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
End Set
End Property

Public Property DEF_SQLdatabase()
Get
DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
End Set
End Property

Public Property DEF_SQLusername()
Get
DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
End Set
End Property

Public Property DEF_SQLpassword()
Get
DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
End Set
End Property

Public Property DEF_ShopDatabase()
Get
DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
End Set
End Property

Public Property DEF_QShopWebKey()
Get
DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
End Set
End Property

Public Property DEF_KeyID()
Get
DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
End Set
End Property

Public Property EnableSiteManageCode()
Get
EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
End Set
End Property

Public Property SiteManageCode()
Get
SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
End Set
End Property

Public Property weburl()
Get
weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
End Set
End Property

Public Property HomePage()
Get
HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
End Set
End Property

Public Property HTMLname()
Get
HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
End Set
End Property

Public Property TemplateON()
Get
TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
End Set
End Property

Public Property GradeName()
Get
' GradeOptions writes GradeName(0). Because this property takes no parameter, the 0 is applied
' late-bound to the value this getter returns, so that value must be indexable for the grade list
' to render.
GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
End Set
End Property

Public Property PriceName()
Get
PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
End Set
End Property

Public Property Magazine()
Get
Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
End Set
End Property

Public Property Discount0()
Get
Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
End Set
End Property

Public Property PriceNo0()
Get
PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
End Set
End Property

Public Property PriceShow0()
Get
PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
End Set
End Property

Public Property SP()
Get
SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
End Set
End Property

Public Property epaymin()
Get
epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
End Set
End Property

Public Property DepositOutMin()
Get
DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
End Set
End Property

Public Property epay_key()
Get
epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
End Set
End Property

Public Property epay_v_mid()
Get
epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
End Set
End Property

Public Property alipay_key()
Get
alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
End Set
End Property

Public Property alipay_email()
Get
alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
End Set
End Property

Public Property alipay_yck()
Get
alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
End Set
End Property

Public Property alipay_partner()
Get
alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
End Set
End Property

Public Property HDFKcity()
Get
HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
End Set
End Property

Public Property HDFKcityAll()
Get
HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
End Set
End Property

Public Property lookpage()
Get
lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
End Set
End Property

Public Property looknewspage()
Get
looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
End Set
End Property

Public Property PnoNews()
Get
PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
End Set
End Property

Public Property ClassSeoFolder()
Get
ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
End Set
End Property

Public Property ProductFolder()
Get
ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
End Set
End Property

Public Property NewFolder()
Get
NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
End Set
End Property

Public Property OtherHtmlName()
Get
OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
End Set
End Property

Public Property NewProHtmlName()
Get
NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
End Set
End Property

Public Property ClassSeoISPY()
Get
ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
End Set
End Property

Public Property ClassSeoOK()
Get
ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
End Set
End Property

Public Property LookPic()
Get
LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
End Set
End Property

Public Property LookPicture()
Get
LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
End Set
End Property

Public Property OtherPicw()
Get
OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
End Set
End Property

Public Property OtherPich()
Get
OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
End Set
End Property

''' <summary>
''' Cookie and session names come from a different helper, ASPX_System_SetCookies, which is reached
''' through ASPX_System_Conn.
''' </summary>
Public Property MyHost()
Get
MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
End Set
End Property

Public Property DEF_shopCookies()
Get
DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
End Set
End Property

Public Property DEF_CartCookies()
Get
DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
End Set
End Property

Public Property DEF_shopsession()
Get
DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
End Set
End Property

Public Property DEF_CommendCookies()
Get
DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
End Set
End Property

Public Property DEF_HitCookies()
Get
DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
End Set
End Property

Public Property DEF_POPerCookies()
Get
DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
End Set
End Property

Public Property DEF_BrowseCookies()
Get
DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
End Set
End Property

Public Property servName()
Get
servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.servName = value
End Set
End Property

Public Property Csbefore()
Get
Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
End Set
End Property

Public Property DEF_AdminCookies()
Get
DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
End Set
End Property

Public Property DEF_Adminsession()
Get
DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
End Set
End Property

Public Property DEF_Adminrank()
Get
DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
End Set
End Property

Public Property DEF_tempCookies()
Get
DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
End Get
Set(ByVal value As Object)
ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
End Set
End Property

''' <summary>
''' Opens and closes on the shared ASPX_System_Conn; the page has no connection of its own.
''' </summary>
Sub OpenConn() 
' HtmlShop_Page_Init calls this before its first query and CloseConn after the last output, and
' GradeOptions runs between the two. Every command built by MsgCommand or GradeOptions therefore
' runs after OpenConn and before CloseConn.
ASPX_System_Conn.OpenConn()
End Sub

Sub CloseConn() 
ASPX_System_Conn.CloseConn()
End Sub

Function CheckSytavexHtmlShop() 
CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function

''' <summary>
''' This wrapper and those after it take their arguments ByRef and pass them straight through. If
''' the helper's parameter is ByRef as well, any value the helper writes to it lands in the caller's
''' variable.
''' </summary>
Function Checkfile(byRef Filepath) 
Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function

Function ReadText(byRef Fileurl, byRef Charset) 
ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
End Function

Function getEnglish(byRef HtmlShop_Str) 
getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function

Function pinyin(byRef chinese) 
pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function

Function ReplaceConstChar(byRef strChar) 
ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function

Function getFileContents(byRef strIncludeFile) 
getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function

Function setFileContents(byRef strIncludeFile, byRef text) 
setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
End Function

Function opFileExist(byRef strFilePathName) 
opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function

Function opPathExist(byRef strFilePath) 
opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function

Function CreateTxtFile(byRef strFilePathName) 
CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function

Function CreateDIR(byRef LocalPath) 
CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function

Function getHTTPPage(byRef Path) 
getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function

Function GetBody(byRef url) 
GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function

Function BytesToBstr(byRef body, byRef Cset) 
BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function

Function URLtoHTML(byRef strPageURL, byRef strTargetPathFile) 
URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
End Function

''' <summary>
''' Here the parameter page hides the class field page, so the value passed in is used, not the
''' field.
''' </summary>
Function ShowPageNav(byRef pages, byRef page, byRef pno, byRef total, byRef strlink) 
ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function

Function ShowPageNav1(byRef intTotalNum, byRef intPerPageNum, byRef intCurrentPage, byRef strLink) 
ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
End Function

Function SelectProClass(byRef strSname, byRef intSelectedID, byRef strDispID0) 
SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
End Function

Function BatchSelectProClass(byRef strSname, byRef intSelectedID) 
BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
End Function

Function UpdateClassProNum() 
UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function

Function ShowActionMsg(byRef strMsgTitle, byRef strMsg) 
ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
End Function

Function AutoConfirm(byRef intDays) 
AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function

''' <summary>
''' Inside this function the parameter MaxPerPage hides the class constant of the same name. Callers
''' that want the page size of 20 must pass MaxPerPage explicitly. A constant passed to a ByRef
''' parameter is passed as a copy, so the callee cannot change it.
''' </summary>
Function ShowPage(byRef sfilename, byRef totalnumber, byRef MaxPerPage, byRef ShowTotal, byRef ShowAllPages, byRef strUnit) 
' HtmlShop_Page_Init calls this with the class constant for MaxPerPage, the same 20 that
' MsgCommand binds as @take. One constant therefore drives both the rows loaded and the page size
' the helper is told about.
ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function

Function JoinChar(byRef strUrl) 
JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function

Function Savefile(byRef File_Body, byRef File_Name, byRef Cset) 
Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function

Function MessageError(byRef ErrorContent) 
MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function

''' <summary>
''' This wrapper and those after it, up to GetStr2D, go one level deeper through
''' ASPX_System_FunctionGlobal.
''' </summary>
Function SafeRequest(byRef ParaName, byRef ParaType) 
' HtmlShop_Page_Init does not go through this. It reads Request directly and hands the values to
' the database only as command parameters.
SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function

Function FormatSQL(byRef strChar) 
FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function

Function disHTMLEncode2(byRef fString) 
disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function

Function HTMLEncode2(byRef fString) 
HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function

Function dvHTMLEncode(byRef fString) 
dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function

Function strGetTime(byRef dDate) 
strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function

Function strGetDate(byRef dDate) 
strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function

Function GetDateNum(byRef dDate) 
GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function

Function strGetTimeM(byRef dDate) 
strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function

Function strGetYM(byRef dDate) 
strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function

Function strGetTimeHN(byRef dDate) 
strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function

Function strGetTimeDHMS(byRef intTimeS) 
strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function

Function GetRandNum(byRef intNum) 
GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function

Function GetStrRandNum(byRef intTotal, byRef intNum) 
GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End Function

Function CreateSerial() 
CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function

Function EnSunCode(byRef strCryptThis) 
EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function

Function DeSytavexKeyCode(byRef strEncrypted) 
DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function

Function gotTopic(byRef HtmlShop_Str, byRef strlen, byRef strend) 
gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End Function

Function GetTabField(byRef TabName, byRef StrLimit, byRef FieldName) 
GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End Function

Function GetAllSortID(byRef intClassID) 
GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function

Function ReplaceGLable(byRef strCode) 
ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function

Function GetGlobalSub(byRef intNum) 
GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function

Function GetRealURL(byRef strURL, byRef strWebPath, byRef intID) 
GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End Function

Function SeoGetRealURL(byRef strURL, byRef strWebPath, byRef intID, byRef ClassSeo) 
SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End Function

Function AbsoluteURL(byRef strURL) 
AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function

Function GetStr1D(byRef strGX, byRef str1D, byRef intX) 
GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End Function

Function GetStr2D(byRef strGX, byRef strGY, byRef str2D, byRef intX, byRef intY) 
GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End Function

''' <summary>
''' Goes through ASPX_System_FunctionSystem, unlike the neighbouring wrappers that use
''' ASPX_System_FunctionGlobal.
''' </summary>
Function GetAuctionRec(byRef intAid, byRef intNum) 
GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function

''' <summary>
''' This is the only wrapper that goes through ASPX_System_CheckAdmin rather than ASPX_System_Conn,
''' so it also depends on that helper having been created.
''' </summary>
Function ReplaceBadChar(byRef strChar) 
ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

''' <summary>
''' The site messages, filtered by owner (the member), mtype (0 to the member, 1 from the member)
''' and a key in the title or text, with paging; the selected ones, or those older than a number of
''' days, are deleted by _System_SaveMessage, and _System_SaveSMS sends new ones.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' k is the loop variable for the message rows. It is left untyped, so each row's fields are
    ' read late-bound.
    Dim k
    strFileName = "UserMessage.aspx"
    ' Request(...) searches the query string, form, cookies and server variables in turn, so owner
    ' can arrive by GET from the search form or by POST. A missing value compares equal to an
    ' empty string, which drops the owner filter.
    owner = Trim(Request("owner"))
    ' Concatenating with an empty string turns a missing value into text. Only numeric text adds
    ' the mtype clause, so "" or "x" shows all types while "0" or "1" filters. The select box
    ' offers only those two, but any numeric value in the URL is bound as the parameter.
    mtype = "" & Request("mtype")
    tkey = Trim(Request("tkey"))
    ' WHERE 1=1 lets each present filter be appended with AND. For example, owner "u7", mtype "1"
    ' and an empty tkey give " WHERE 1=1 AND owner=@owner AND mtype=@mtype". The count query and
    ' the page query share this one string, so both select the same rows. @key appears twice but
    ' is bound once in MsgCommand.
    strwhere = " WHERE 1=1" & IIf(owner <> "", " AND owner=@owner", "") & IIf(IsNumeric(mtype), " AND mtype=@mtype", "") & IIf(tkey <> "", " AND (title LIKE @key OR content LIKE @key)", "")
    page = Request("page")
    ' IsNumeric rejects a missing or non-numeric page, which then becomes 1.
    If Not IsNumeric(page) Then page = 1
    ' page is still the request text here and is compared numerically late-bound, so "0" or "-3"
    ' becomes 1. No upper limit is applied, so a page beyond the last one returns no rows.
    If page < 1 Then page = 1
    OpenConn()
    ' Counts with the same filters before any paging. The @skip and @take parameters that
    ' MsgCommand also adds are not referenced by this SQL. CLng turns the scalar into a Long
    ' before it goes to ShowPage.
    totalPut = CLng(MsgCommand("SELECT COUNT(*) FROM HtmlShop_Message" & strwhere).ExecuteScalar())
    ' Assigning through the rs property puts the table in the helper's slot. The next line then
    ' loads into it through that property's getter.
    rs = New System.Data.DataTable()
    ' Newest id first. With LIMIT @skip, @take on page 3, MsgCommand binds skip (3-1)*20 = 40 and
    ' take 20, so rows 41 to 60 of the filtered, sorted set are loaded.
    rs.Load(MsgCommand("SELECT id, owner, mtype, title, reviewid, FromName, AddTime FROM HtmlShop_Message" & strwhere & " ORDER BY id DESC LIMIT @skip, @take").ExecuteReader())
    ' The search form sends a GET back to this page using the three names HtmlShop_Page_Init
    ' reads. It refills the inputs from the current values: owner and tkey HTML-encoded, and an
    ' mtype option marked selected when it equals "0" or "1". The delete form opens here and
    ' closes after the rows, so every checkbox posts with HtmlShop_Action Del to
    ' _System_SaveMessage.
    Response.Write("<html><head><meta charset=""utf-8""><title>站内消息</title></head><body><h3>站内消息</h3><form method=""get"" action=""UserMessage.aspx"">会员 <input name=""owner"" value=""" & Server.HtmlEncode(owner) & """> " & _
        "<select name=""mtype""><option value="""">全部</option><option value=""0""" & IIf(mtype = "0", " selected", "") & ">发给会员</option><option value=""1""" & IIf(mtype = "1", " selected", "") & ">会员留言</option></select> " & _
        "关键字 <input name=""tkey"" value=""" & Server.HtmlEncode(tkey) & """> <input type=""submit"" value=""查询""></form>" & _
        "<form method=""post"" action=""_System_SaveMessage.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><table border=""1""><tr><th>选择</th><th>时间</th><th>会员</th><th>类型</th><th>标题</th><th>发送人</th><th>操作</th></tr>")
    ' Each k is a DataRow whose fields are read by column name from the SELECT list above.
    ' Renaming a column there means renaming it in these lookups too.
    For Each k In rs.Rows
        ' mtype 1 is labelled as a member's message and any other value as sent to a member, and
        ' only mtype 1 rows get the reply link. A reviewid above 0 adds the id it refers to after
        ' the title. Text columns go through Server.HtmlEncode, while id and reviewid are written
        ' as they come from the table. The checkbox value is the message id, posted under the name
        ' checkbox.
        Response.Write("<tr><td><input type=""checkbox"" name=""checkbox"" value=""" & k("id") & """></td><td>" & k("AddTime").ToString() & "</td><td>" & Server.HtmlEncode(k("owner")) & "</td><td>" & IIf(k("mtype") = 1, "会员留言", "发给会员") & "</td>" & _
            "<td>" & Server.HtmlEncode(k("title")) & IIf(k("reviewid") > 0, " （回复 #" & k("reviewid") & "）", "") & "</td><td>" & Server.HtmlEncode(k("FromName")) & "</td><td><a href=""ReplyView.aspx?reviewid=" & k("id") & """>查看</a>" & IIf(k("mtype") = 1, " <a href=""ReplyMessage.aspx?reviewid=" & k("id") & """>回复</a>", "") & "</td></tr>")
    Next
    ' Written after the row form closes, so the paging output sits outside both forms. The DelDays
    ' form posts theday, which defaults to 30. GradeOptions runs while this string is being built,
    ' which is before CloseConn, because it queries the grade table on the same connection.
    Response.Write("</table><input type=""submit"" value=""删除所选""></form>" & ShowPage(strFileName, totalPut, MaxPerPage, True, True, "条") & _
        "<form method=""post"" action=""_System_SaveMessage.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""DelDays"">删除 <input name=""theday"" size=""4"" value=""30""> 天前的消息 <input type=""submit"" value=""删除""></form>" & _
        "<h4>发送站内消息</h4><form method=""post"" action=""_System_SaveSMS.aspx""><p>发给会员 <input name=""owner""> 或（不填会员时）发给等级 <select name=""grade"">" & GradeOptions() & "</select> 的全部会员</p>" & _
        "<p>标题 <input name=""title"" size=""50""></p><p><textarea name=""content"" rows=""5"" cols=""60""></textarea></p><p><input type=""submit"" value=""发送""></p></form></body></html>")
    ' Runs only after GradeOptions has finished inside the last Response.Write, so the connection
    ' stays open for that query.
    CloseConn()
End Sub

''' <summary>
''' strSql with the values of the filters and of the page.
''' </summary>
Function MsgCommand(strSql)
    ' Every command gets all five parameters whether its SQL uses them or not. That is what lets
    ' the count query and the page query share strwhere without separate parameter lists.
    Dim cmd
    ' CStr is needed because strSql arrives as Object. conn is read through the property, so the
    ' command uses the helper's current connection.
    cmd = New MySqlConnector.MySqlCommand(CStr(strSql), conn)
    cmd.Parameters.AddWithValue("@owner", owner)
    ' Bound as text. It takes part only when strwhere includes the mtype clause, which happens
    ' only for numeric text.
    cmd.Parameters.AddWithValue("@mtype", mtype)
    ' Wrapped for a substring LIKE match, so tkey "sale" binds "%sale%". A % or _ typed into tkey
    ' keeps its LIKE meaning. An empty tkey binds "%%", but then strwhere has no clause that uses
    ' it.
    cmd.Parameters.AddWithValue("@key", "%" & tkey & "%")
    ' Row offset from the 1-based page: page 1 gives 0 and page 3 gives 40. HtmlShop_Page_Init has
    ' already forced page to a number of at least 1, so this must not be called before that step.
    cmd.Parameters.AddWithValue("@skip", (CLng(page) - 1) * MaxPerPage)
    ' Page size for LIMIT. The same constant is passed to ShowPage, so rows and paging stay in
    ' step.
    cmd.Parameters.AddWithValue("@take", MaxPerPage)
    ' Returned unexecuted, so each caller chooses ExecuteScalar or ExecuteReader.
    MsgCommand = cmd
End Function

''' <summary>
''' The grades as options: 0 the settings' grade, then the rows of HtmlShop_Grade.
''' </summary>
Function GradeOptions()
    Dim cmd, k, rsGrade
    ' Needs the connection that HtmlShop_Page_Init has opened. Ordering by id fixes the order of
    ' the options after option 0.
    cmd = New MySqlConnector.MySqlCommand("SELECT id, GradeName FROM HtmlShop_Grade ORDER BY id", conn)
    rsGrade = New System.Data.DataTable()
    rsGrade.Load(cmd.ExecuteReader())
    ' Option 0 always comes first. Its text is GradeName(0), indexed late-bound into the settings
    ' value (see the GradeName property), not read from HtmlShop_Grade.
    GradeOptions = "<option value=""0"">" & GradeName(0) & "</option>"
    For Each k In rsGrade.Rows
        ' Adds one option per grade row, with the row id as the value and the encoded GradeName
        ' column as the text. With no rows, only option 0 remains in the list.
        GradeOptions = GradeOptions & "<option value=""" & k("id") & """>" & Server.HtmlEncode(k("GradeName")) & "</option>"
    Next
End Function
End Class
