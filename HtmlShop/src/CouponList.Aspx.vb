Option Explicit On
Option Infer Off
Partial Public Class _System_CouponList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Admin page for the coupon list. It holds no settings or data of its own: almost every member
    ''' below reads or writes through ASPX_System_Conn, and ReplaceBadChar goes through
    ''' ASPX_System_CheckAdmin. This field is declared without a type, so it is Object and its
    ''' members are resolved at run time.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Typed as _System_Conn, so calls on this field itself bind at compile time. The objects
    ''' reached through it (ASPX_System_Function, ASPX_System_Const, ASPX_System_SetCookies) are
    ''' whatever that helper exposes. The page keeps none of that state itself.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Only runs the base constructor. The helpers are not built here but in Page_Load, so no
    ''' pass-through member works straight after construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Builds the two helpers that every property and function below forwards to. Each helper gets
    ''' the host object before its own init runs, so that init can already see the page.
    ''' ASPX_System_Conn is built first. If the CheckAdmin init reads conn or other pass-through
    ''' members through the host, those members need ASPX_System_Conn to exist already.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The helper's own init runs only after it knows the host. The ASPX_System_Function chain
        ' that most members below walk is reached through this helper.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Each helper is unloaded before its reference is dropped. After this runs, every pass-through
    ''' member throws NullReferenceException. Calling this a second time, or before
    ''' HtmlShop_InitIncludeFiles, also throws, because the fields are then Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' The conn helper is unloaded and dropped before CheckAdmin is touched. If CheckAdmin's
        ' unload reaches back into conn through the host, it finds Nothing there.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Order matters here: the page must become the host object before the helpers are built,
    ''' because HtmlShop_InitIncludeFiles copies HtmlShop_Host_Class_Object into each helper.
    ''' Swapping the first two calls would hand every helper Nothing. HtmlShop_Page_Init runs last,
    ''' so the pass-through members it relies on already reach a live helper.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub

''' <summary>
''' Shared and read-only, so it can be read without a page instance and before any helper exists.
''' Unlike the properties below, it does not touch ASPX_System_Conn.
''' </summary>
Public Shared ReadOnly Property ElreLorWebCode0()
Get
' A Shared property returns its value by assigning to its own name. Each read yields the same
' literal, and no instance state is involved.
ElreLorWebCode0 = "<SITE_VERIFICATION_KEY_0>"
End Get
End Property
Public Shared ReadOnly Property ElreLorWebCode1()
Get
ElreLorWebCode1 = "<SITE_VERIFICATION_KEY_1>"
End Get
End Property
''' <summary>
''' HtmlShop_Page_Init uses this twice: as the form's post target, so a delete posts back to this
''' same page, and as the base link handed to ShowPage. Both follow this value, not the file the
''' page is served from.
''' </summary>
Public Const strFileName = "CouponList.Aspx"

''' <summary>
''' Page size for the coupon list. It is Public Const, so it is shared by all instances and cannot
''' be changed at run time.
''' </summary>
Public Const MaxPerPage = 20

''' <summary>
''' Fields declared without a type are Object and stay Nothing until something assigns them.
''' </summary>
Public page, totalPut, SelectID
Public SytavexShopXML
Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode


''' <summary>
''' Pass-through property with no backing field on this page. The getter returns whatever the helper
''' holds at that moment. The setter writes into the helper, so later reads, by this page or by
''' anything else holding the same helper, see the new value. Touching it before
''' HtmlShop_InitIncludeFiles throws, because ASPX_System_Conn is still Nothing.
''' </summary>
Public Property conn()
Get
' Hands back the helper's connection as Object. HtmlShop_Page_Init passes it into MySqlCommand, so
' at that point it has to hold an open MySqlConnector.MySqlConnection.
conn = ASPX_System_Conn.conn
End Get
Set(ByVal value As Object)
' Replaces the helper's reference outright. A MySqlCommand already built keeps the connection it
' was given.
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
Public Property rs()
Get
' HtmlShop_Page_Init stores a System.Data.DataTable here, replacing whatever the helper held. It
' then reads the table back through this getter to walk its Rows.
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
''' From here to DEF_tempCookies the settings live two objects deep, on ASPX_System_Const under
''' ASPX_System_Conn.ASPX_System_Function. If either link in that chain is Nothing, both get and set
''' throw.
''' </summary>
Public Property IsSqlDataBase()
Get
' Each read walks three references in turn: ASPX_System_Conn, ASPX_System_Function, then
' ASPX_System_Const. Nothing is cached on the page, so a value changed on the const object shows
' up at once.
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
Public Property DEF_ElreLorWebKey()
Get
' The page exposes this as DEF_ElreLorWebKey, but both accessors use DEF_QShopWebKey on the const
' object. A search for the page's name will not find the helper member.
DEF_ElreLorWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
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
''' <summary>
''' HtmlShop_Page_Init reads this as the text placed before a fixed-amount coupon's price. Whatever
''' the const object holds appears unchanged in each such row.
''' </summary>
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
''' <summary>
''' The folder and file-name settings from here to OtherPich use the same three-link chain as the
''' settings above. HtmlShop_Page_Init reads none of them.
''' </summary>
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
''' Cookie and session names come from ASPX_System_SetCookies, a different object from the site and
''' payment settings above. A setter here only changes that object.
''' </summary>
Public Property MyHost()
Get
' This chain is one level shorter than the settings above: ASPX_System_SetCookies hangs directly
' off ASPX_System_Conn, not off ASPX_System_Function.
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
''' OpenConn and CloseConn act on the connection held by ASPX_System_Conn, and the conn property
''' exposes that same connection.
''' </summary>
Public Sub OpenConn()
' HtmlShop_Page_Init calls this first, before any command is built on conn. The delete, the count
' and the page query then share one connection.
ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
ASPX_System_Conn.CloseConn()
End Sub
Public Function CheckSytavexHtmlShop()
' Takes no arguments and returns the helper's result as Object. Like every function here, it has
' no As clause.
CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
''' <summary>
''' Arguments are passed ByRef into the helper. If the helper's own parameter is also ByRef and it
''' assigns to it, the caller's variable changes as well. The same applies to every forwarding
''' function below.
''' </summary>
Public Function Checkfile(ByRef Filepath)
' Filepath goes through as given. What counts as a valid path, and what comes back, is decided by
' ASPX_System_Function.
Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function
Public Function ReadText(ByRef Fileurl, ByRef Charset)
' Both arguments keep their order. The helper's own parameter modes decide whether Fileurl or
' Charset can change for the caller.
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
setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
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
''' <summary>
''' The body and charset go through unchanged. Any decoding by Cset happens inside the helper.
''' </summary>
Public Function BytesToBstr(ByRef body, ByRef Cset)
BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function
''' <summary>
''' The parameter named page hides the page field of the same name. Inside this function, page means
''' only the argument.
''' </summary>
Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
End Function
Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
End Function
Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
End Function
Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
End Function
Public Function UpdateClassProNum()
UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
''' <summary>
''' Inside this function the parameter named MaxPerPage hides the class constant, so the value used
''' is whatever the caller passes. With 20 per page and 45 records, pages 1 and 2 are full and page
''' 3 holds 5.
''' </summary>
Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' Both the request reading and the SQL string formatting happen inside ASPX_System_FunctionGlobal.
''' This page adds no checks of its own before or after the call.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
End Function
Public Function FormatSQL(ByRef strChar)
' HtmlShop_Page_Init does not call this. Its queries pass values as command parameters instead of
' formatting them into the SQL text.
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
' Each strGet* date function here takes one date and forwards it to ASPX_System_FunctionGlobal.
' Every formatting rule lives there.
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
GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
End Function
Public Function CreateSerial()
CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode(ByRef strCryptThis)
EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function
Public Function DeSytavexKeyCode(ByRef strEncrypted)
' Like EnSunCode above, forwards one argument to ASPX_System_FunctionGlobal and returns its result
' untouched.
DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function
Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
End Function
Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
' HtmlShop_Page_Init uses this for the row count, passing the table name, a blank second argument
' and COUNT(*) as the field. It converts the Object result with CLng.
GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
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
GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function
Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
' Takes the same three arguments as GetRealURL plus ClassSeo, and forwards all four in order to
' the same helper object.
SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
End Function
Public Function AbsoluteURL(ByRef strURL)
AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function
Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
End Function
Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
End Function
''' <summary>
''' Forwards to ASPX_System_FunctionSystem, the only member reached through that object.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
End Function
''' <summary>
''' The only pass-through that goes to ASPX_System_CheckAdmin rather than ASPX_System_Conn. It works
''' only between HtmlShop_InitIncludeFiles and HtmlShop_UnloadIncludeFiles.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
''' <summary>
''' The coupons, MaxPerPage a page, newest first; Action Del deletes the ones ticked (SelectID).
''' </summary>
Public Sub HtmlShop_Page_Init()
' Both locals are untyped Object, and the page relies on late binding, so every call on cmd and
' row below is resolved at run time.
Dim cmd, row
OpenConn()
' Only a post carrying Action=Del deletes. The hidden field in the form written below always
' supplies it, so pressing that form's button always asks for a delete of the ticked rows.
If Request.Form("Action") = "Del" Then
' The conn value is converted to MySqlConnection for this constructor. FIND_IN_SET matches id
' against each item of a comma-separated list, so one parameterised statement removes every ticked
' coupon. For example, "5,7,9" deletes three rows, and an item equal to no id removes nothing.
cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Coupon WHERE FIND_IN_SET(id, @ids)", conn)
' ASP.NET joins the values of checkboxes that share the name SelectID with commas and no spaces,
' which is the list form FIND_IN_SET expects. CStr turns the Object value into a String before
' binding.
cmd.Parameters.AddWithValue("@ids", CStr(Request.Form("SelectID")))
cmd.ExecuteNonQuery()
End If
' Request looks in the query string, the form, cookies and server variables, in that order. The
' delete form posts with no page value, so after a delete the list starts again at page 1.
page = Request("page")
' A missing or non-numeric value falls back to 1. IsNumeric(Nothing) is False, so an absent
' parameter ends up here too.
If Not IsNumeric(page) Then page = 1
' Catches numeric input below 1, such as "0" or "-3", which IsNumeric let through. page may still
' be the request string here and is compared numerically through late binding.
If page < 1 Then page = 1
' Counted after any delete, so totalPut and the rows read next describe the same table state.
' totalPut feeds ShowPage at the end.
totalPut = CLng(GetTabField("HtmlShop_Coupon", "", "COUNT(*)"))
cmd = New MySqlConnector.MySqlCommand("SELECT id, c_no, c_type, c_price, c_discount, c_used, c_date, AddTime FROM HtmlShop_Coupon ORDER BY id DESC LIMIT @skip, @take", conn)
' The offset comes from the 1-based page: page 3 gives (3 - 1) * 20 = 40. The query skips 40 rows
' and returns rows 41 to 60 of the newest-first order. A page past the end yields no rows rather
' than an error.
cmd.Parameters.AddWithValue("@skip", (CLng(page) - 1) * MaxPerPage)
' MaxPerPage here is the class constant, so each request reads at most 20 coupons.
cmd.Parameters.AddWithValue("@take", MaxPerPage)
' A DataTable buffers every returned row. That is why the connection can be closed before any HTML
' is written.
rs = New System.Data.DataTable()
' Load reads the reader to its end and builds columns from the eight selected fields, so the
' row(...) lookups below use those column names.
rs.Load(cmd.ExecuteReader())
' Runs after the rows are in memory. Everything that follows reads only the DataTable and the
' settings chain, not the database.
CloseConn()
' The header row has six cells, matching the six cells written for each coupon. The hidden Action
' field is what sends the next post into the delete branch.
Response.Write("<html><head><meta charset=""utf-8""><title>优惠券</title></head><body><h3>优惠券</h3><p><a href=""_System_Coupon.aspx"">生成优惠券</a></p>" & _
"<form method=""post"" action=""" & strFileName & """><input type=""hidden"" name=""Action"" value=""Del""><table border=""1""><tr><th>选择</th><th>券号</th><th>优惠</th><th>已使用</th><th>有效期至</th><th>生成时间</th></tr>")
' Walks only the current page's rows, in the id-descending order of the query. This is at most
' MaxPerPage rows.
For Each row In rs.Rows
' IIf evaluates both of its results before choosing, so FormatNumber(c_price, 2) runs for every
' row, whatever its c_type. A c_type of 1 shows c_discount followed by a percent sign; any other
' value shows SP and the price with two decimals, 15 becoming 15.00. A c_used of 1 reads as yes
' and anything else as no. A null c_date prints a fixed text instead of a date.
Response.Write("<tr><td><input type=""checkbox"" name=""SelectID"" value=""" & row("id") & """></td><td>" & row("c_no") & "</td><td>" & IIf(row("c_type") = 1, row("c_discount") & "%", "减 " & SP & FormatNumber(row("c_price"), 2)) & "</td>" & _
"<td>" & IIf(row("c_used") = 1, "是", "否") & "</td><td>" & IIf(IsDBNull(row("c_date")), "不限", row("c_date").ToString()) & "</td><td>" & row("AddTime") & "</td></tr>")
Next
' Closes the form after the last row, so every checkbox written above is sent in the same post as
' the delete button.
Response.Write("</table><input type=""submit"" value=""删除选中的优惠券""></form>")
' ShowPage gets the count taken before the page query, plus the page size of 20. With 41 coupons
' that makes three pages, the last holding one. The constants are passed ByRef as temporary
' copies, so the helper cannot change them.
Response.Write(ShowPage(strFileName, totalPut, MaxPerPage, True, True, "张优惠券"))
Response.Write("</body></html>")
End Sub
End Class
