' Renders an admin edit form for one auction record. Page_Load makes the page its own host object,
' builds the connection helper and the admin-check helper, then runs HtmlShop_Page_Init.
' HtmlShop_Page_Init reads the auction id from the request and loads that auction row, joined with
' its product, through the connection the helper holds. It then closes the connection and writes a
' whole HTML page whose form posts to System_SaveAuction.aspx. Nearly every other member is a
' pass-through property or function that reads or writes state on ASPX_System_Conn or on objects
' reached through it, so these members only work while the helpers exist.
Option Strict Off
Option Explicit On
Imports System.Web
Partial Public Class _System_AuctionEdit
 Inherits System.Web.UI.Page

''' <summary>
''' Page_Load sets this to Me. HtmlShop_InitIncludeFiles then copies it onto each helper before that
''' helper's own init call runs.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' These are untyped fields that hold Object under Option Strict Off, so every use of them is late
''' bound. HtmlShop_Page_Init fills aid, pid, ProName, ProNo, ProStock, Picture, ProPicture and
''' ProAstate from the request and the query row. They stay on the page instance after the response
''' is written.
''' </summary>
Public aid,pid,ProName,ProNo,ProStock,ProAstate,Picture,ProPicture,SytavexShopXML
Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
Public ASPX_System_Conn as _System_Conn
Public ASPX_System_CheckAdmin as _System_CheckAdmin


''' <summary>
''' Builds the helpers in a fixed order, connection helper first, and gives each one the host object
''' before calling its init. A second call replaces both helpers with new instances; the earlier
''' instances are not unloaded by this method.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
ASPX_System_Conn = New _System_Conn()
' The host is assigned before the helper's init call, so that init already sees the page.
ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_Conn.HtmlShop_InitIncludeFiles()

ASPX_System_CheckAdmin = New _System_CheckAdmin()
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub

''' <summary>
''' Unloads the helpers in the same order they were built. After this runs, every forwarding
''' property and function below dereferences Nothing and raises NullReferenceException. If
''' HtmlShop_InitIncludeFiles never ran, the first line here raises in the same way.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()

ASPX_System_Conn = Nothing

ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()

ASPX_System_CheckAdmin = Nothing
End Sub

''' <summary>
''' The order matters. The host must be set before the helpers are built, and the helpers must exist
''' before HtmlShop_Page_Init, because that method uses SafeRequest, OpenConn, conn and rs, and all
''' of them go through ASPX_System_Conn.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    HtmlShop_Host_Class_Object = Me
    Me.HtmlShop_InitIncludeFiles()
    Me.HtmlShop_Page_Init()
End Sub
Public Sub New()
    MyBase.New()

End Sub
''' <summary>
''' Shared and constant, so it can be read without an instance and before Page_Load, unlike the
''' instance properties below. It returns the same text, typed as Object, on every read.
''' </summary>
Public Shared ReadOnly Property ElreLorWebCode0 As Object
Get
  Return "103,64,70"
End Get
End Property

''' <summary>
''' Shared and fixed like ElreLorWebCode0. The two values are separate members and are not joined
''' here.
''' </summary>
Public Shared ReadOnly Property ElreLorWebCode1 As Object
Get
  Return "54,46,49,74,59,51"
End Get
End Property
''' <summary>
''' From here on, each instance property stores nothing on the page. The setter writes and the
''' getter reads a matching member of ASPX_System_Conn, so a value set here is visible to anything
''' else holding that helper and is gone once the helper is replaced or unloaded.
''' </summary>
Public Property conn As object
  Set(value As object)
    ASPX_System_Conn.conn = value
  End Set
  Get
    Return ASPX_System_Conn.conn
  End Get
End Property
Public Property connstr As object
  Set(value As object)
    ASPX_System_Conn.connstr = value
  End Set
  Get
    Return ASPX_System_Conn.connstr
  End Get
End Property
Public Property db As object
  Set(value As object)
    ASPX_System_Conn.db = value
  End Set
  Get
    Return ASPX_System_Conn.db
  End Get
End Property
''' <summary>
''' HtmlShop_Page_Init assigns a new DataTable through this setter and then calls Load through the
''' getter, so the loaded rows live on the helper and not on the page.
''' </summary>
Public Property rs As object
  Set(value As object)
    ASPX_System_Conn.rs = value
  End Set
  Get
    Return ASPX_System_Conn.rs
  End Get
End Property
Public Property rs1 As object
  Set(value As object)
    ASPX_System_Conn.rs1 = value
  End Set
  Get
    Return ASPX_System_Conn.rs1
  End Get
End Property
Public Property rs2 As object
  Set(value As object)
    ASPX_System_Conn.rs2 = value
  End Set
  Get
    Return ASPX_System_Conn.rs2
  End Get
End Property
Public Property sql As object
  Set(value As object)
    ASPX_System_Conn.sql = value
  End Set
  Get
    Return ASPX_System_Conn.sql
  End Get
End Property
Public Property g_Key As object
  Set(value As object)
    ASPX_System_Conn.g_Key = value
  End Set
  Get
    Return ASPX_System_Conn.g_Key
  End Get
End Property
Public Property ProPrice As object
  Set(value As object)
    ASPX_System_Conn.ProPrice = value
  End Set
  Get
    Return ASPX_System_Conn.ProPrice
  End Get
End Property
''' <summary>
''' The properties from here go one level deeper, to ASPX_System_Const reached through
''' ASPX_System_Function. Both links must be non-null, which depends on the connection helper's own
''' init having set them up.
''' </summary>
Public Property IsSqlDataBase As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
  End Get
End Property
Public Property DEF_FSOname As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
  End Get
End Property
Public Property DEF_SQLserver As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
  End Get
End Property
Public Property DEF_SQLdatabase As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
  End Get
End Property
Public Property DEF_SQLusername As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
  End Get
End Property
Public Property DEF_SQLpassword As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
  End Get
End Property
Public Property DEF_ShopDatabase As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
  End Get
End Property
''' <summary>
''' The page-side name differs from the target. Both accessors use DEF_QShopWebKey on
''' ASPX_System_Const, so anything searching for DEF_ElreLorWebKey there will not find it.
''' </summary>
Public Property DEF_ElreLorWebKey As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
  End Get
End Property
Public Property DEF_KeyID As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
  End Get
End Property
Public Property EnableSiteManageCode As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
  End Get
End Property
Public Property SiteManageCode As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
  End Get
End Property
Public Property weburl As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
  End Get
End Property
Public Property HomePage As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
  End Get
End Property
Public Property HTMLname As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
  End Get
End Property
Public Property TemplateON As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
  End Get
End Property
Public Property GradeName As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
  End Get
End Property
Public Property PriceName As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
  End Get
End Property
Public Property Magazine As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
  End Get
End Property
Public Property Discount0 As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
  End Get
End Property
Public Property PriceNo0 As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
  End Get
End Property
Public Property PriceShow0 As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
  End Get
End Property
Public Property SP As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
  End Get
End Property
Public Property epaymin As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
  End Get
End Property
Public Property DepositOutMin As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
  End Get
End Property
Public Property epay_key As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
  End Get
End Property
Public Property epay_v_mid As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
  End Get
End Property
Public Property alipay_key As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
  End Get
End Property
Public Property alipay_email As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
  End Get
End Property
Public Property alipay_yck As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
  End Get
End Property
Public Property alipay_partner As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
  End Get
End Property
Public Property HDFKcity As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
  End Get
End Property
Public Property HDFKcityAll As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
  End Get
End Property
Public Property lookpage As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
  End Get
End Property
Public Property looknewspage As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
  End Get
End Property
Public Property PnoNews As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
  End Get
End Property
Public Property ClassSeoFolder As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
  End Get
End Property
Public Property ProductFolder As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
  End Get
End Property
Public Property NewFolder As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
  End Get
End Property
Public Property OtherHtmlName As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
  End Get
End Property
Public Property NewProHtmlName As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
  End Get
End Property
Public Property ClassSeoISPY As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
  End Get
End Property
Public Property ClassSeoOK As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
  End Get
End Property
Public Property LookPic As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
  End Get
End Property
Public Property LookPicture As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
  End Get
End Property
Public Property OtherPicw As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
  End Get
End Property
Public Property OtherPich As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
  End Get
End Property
''' <summary>
''' The properties from here to the end of the group forward to ASPX_System_SetCookies on the
''' connection helper instead of to ASPX_System_Const.
''' </summary>
Public Property MyHost As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
  End Get
End Property
Public Property DEF_shopCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
  End Get
End Property
Public Property DEF_CartCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
  End Get
End Property
Public Property DEF_shopsession As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
  End Get
End Property
Public Property DEF_CommendCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
  End Get
End Property
Public Property DEF_HitCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
  End Get
End Property
Public Property DEF_POPerCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
  End Get
End Property
Public Property DEF_BrowseCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
  End Get
End Property
Public Property servName As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.servName = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.servName
  End Get
End Property
Public Property Csbefore As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
  End Get
End Property
Public Property DEF_AdminCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
  End Get
End Property
Public Property DEF_Adminsession As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
  End Get
End Property
Public Property DEF_Adminrank As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
  End Get
End Property
Public Property DEF_tempCookies As object
  Set(value As object)
    ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
  End Set
  Get
    Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
  End Get
End Property
''' <summary>
''' HtmlShop_Page_Init calls this before it builds its command, because the command constructor
''' takes conn.
''' </summary>
Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this right after loading the reader into rs. That is early enough
    ''' because the rendering code reads only the DataTable.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' Each function from here on passes its arguments unchanged to one helper method and returns
    ''' that method's result. They are declared without As, so the result is Object. Because the
    ''' parameters are ByRef, a helper whose own parameter is also ByRef can change the caller's
    ''' variable through these wrappers.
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
    ''' The functions from here forward to ASPX_System_FunctionGlobal, which is reached through
    ''' ASPX_System_Function on the connection helper.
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
    ''' EnSunCode and DeSytavexKeyCode forward to separate helpers. This class does not pair them or
    ''' check that one reverses the other.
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
    ''' This function goes to ASPX_System_FunctionSystem instead of ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' This is the only forwarder that goes to ASPX_System_CheckAdmin instead of the connection
    ''' helper, so it fails if that helper is missing even when the connection helper exists.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' The auction aid's form, filled, with its product's name, number, stock and picture and its
    ''' state; it posts to System_SaveAuction.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both locals are untyped, so the MySqlCommand and DataRow members used below are resolved
        ' at run time under Option Strict Off.
        Dim cmd, k
        ' aid holds whatever SafeRequest returns. The second argument is passed through as 0, and
        ' the helper decides what it selects.
        aid = SafeRequest("aid", 0)
        ' Must come before the command is built, because the constructor on the next line reads
        ' conn through the forwarding property.
        OpenConn()
        ' The LEFT JOIN keeps the auction row even when no product row matches its pro_id; the
        ' product columns then come back as DBNull. The a.* columns supply pro_id, state, SN,
        ' StartPrice, PriceStep, FreezeFund, StartTime and EndTime, which are read below.
        cmd = New MySqlConnector.MySqlCommand("SELECT a.*, p.ProName, p.ProNo, p.Stock, p.Picture FROM HtmlShop_Auction a LEFT JOIN HtmlShop_Product p ON p.pro_id=a.pro_id WHERE a.aid=@aid", conn)
        ' The id is bound as a parameter instead of being joined into the SQL text. CLng turns
        ' "15" into 15. Text that is not numeric raises InvalidCastException, and a number past
        ' the Long range raises OverflowException, before any query runs.
        cmd.Parameters.AddWithValue("@aid", CLng(aid))
        rs = New System.Data.DataTable()
        ' Load reads the whole reader into the DataTable, so the rows stay available after the
        ' connection is closed on the next line.
        rs.Load(cmd.ExecuteReader())
        CloseConn()
        ' Assumes the query matched at least one row. An aid with no auction makes Rows(0) raise
        ' IndexOutOfRangeException, and no HTML is written.
        k = rs.Rows(0)
        ' Taken from the auction's own pro_id, because the SELECT does not include p.pro_id. It is
        ' therefore set even when the joined product is missing.
        pid = k("pro_id")
        ' Prefixing with an empty string turns each column into a String, so a DBNull from an
        ' unmatched product becomes empty text. That keeps the Picture = "" test and the
        ' HtmlEncode calls working on plain text.
        ProName = "" & k("ProName")
        ProNo = "" & k("ProNo")
        ProStock = "" & k("Stock")
        Picture = "" & k("Picture")
        ' IIf evaluates both branches, so HtmlEncode runs even when Picture is empty. An empty
        ' Picture shows 无. A value such as a/b.jpg becomes an img tag with that encoded path and a
        ' width of 120.
        ProPicture = IIf(Picture = "", "无", "<img src=""" & Server.HtmlEncode(Picture) & """ width=""120"">")
        ' Only a state equal to 1 shows 已结束; every other value shows 进行中.
        ProAstate = IIf(k("state") = 1, "已结束", "进行中")
        ' The input names differ from the column names: StartPrice fills PriceStart, StartTime
        ' fills StartDate, and EndTime fills EndDate. The hidden Action=Modify, id and ProID
        ' fields carry the auction and product ids to System_SaveAuction.aspx. SN is HTML-encoded,
        ' while the price, step, fund and stock values are written as they come. Format gives the
        ' times as year-month-day followed by 24-hour hours, minutes and seconds.
        Response.Write("<html><head><meta charset=""utf-8""><title>修改拍卖</title></head><body><h3>修改拍卖</h3>" & _
            "<p>商品：" & Server.HtmlEncode(ProName) & "</p><p>编号：" & Server.HtmlEncode(ProNo) & "</p><p>库存：" & ProStock & "</p><p>图片：" & ProPicture & "</p><p>状态：" & ProAstate & "</p>" & _
            "<form method=""post"" action=""System_SaveAuction.aspx""><input type=""hidden"" name=""Action"" value=""Modify""><input type=""hidden"" name=""id"" value=""" & aid & """><input type=""hidden"" name=""ProID"" value=""" & pid & """>" & _
            "<p>拍卖编号：<input name=""SN"" value=""" & Server.HtmlEncode(k("SN")) & """></p><p>起拍价：<input name=""PriceStart"" value=""" & k("StartPrice") & """></p><p>加价幅度：<input name=""PriceStep"" value=""" & k("PriceStep") & """></p>" & _
            "<p>冻结保证金：<input name=""FreezeFund"" value=""" & k("FreezeFund") & """></p><p>开始时间：<input name=""StartDate"" value=""" & Format(k("StartTime"), "yyyy-MM-dd HH:mm:ss") & """></p>" & _
            "<p>结束时间：<input name=""EndDate"" value=""" & Format(k("EndTime"), "yyyy-MM-dd HH:mm:ss") & """></p><p><input type=""submit"" value=""修改""></p></form></body></html>")
    End Sub
End Class
