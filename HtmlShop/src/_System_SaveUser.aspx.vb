Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_SaveUser
Inherits System.Web.UI.Page

''' <summary>
''' This field is untyped, so it holds an Object and is late bound. Page_Load sets it to this page,
''' and it is Nothing until then. HtmlShop_InitIncludeFiles passes whatever it holds to each helper.
''' </summary>
Public HtmlShop_Host_Class_Object

''' <summary>
''' Shared and untyped, so it returns an Object and can be read without a page instance. No page or
''' helper state is involved, so every read returns the same fixed value.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0()
    Get
        Return ""
    End Get
End Property

''' <summary>
''' Same shape as QShopWebCode0: Shared, read-only, and independent of any helper, so it works even
''' before Page_Load has run.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1()
    Get
        Return ""
    End Get
End Property

''' <summary>
''' Both fields stay Nothing until HtmlShop_InitIncludeFiles runs.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' HtmlShop_InitIncludeFiles creates this second, after the connection helper. Among the
''' forwarders, only ReplaceBadChar goes through it.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin

''' <summary>
''' This property and the ones after it store nothing on the page. Each get and set goes straight to
''' the helper, so a value set through the page is the same value the helper reads.
''' </summary>
Public Property conn() As Object
    Get
        ' Throws NullReferenceException if ASPX_System_Conn is still Nothing, either before
        ' HtmlShop_InitIncludeFiles or after HtmlShop_UnloadIncludeFiles. Every other forwarder
        ' shares this failure.
        Return ASPX_System_Conn.conn
    End Get
    Set(ByVal value As Object)
        ' The value goes to the helper as an Object. Any conversion to the helper member's own
        ' type happens there, at run time, so a wrong type fails on assignment rather than at
        ' compile time.
        ASPX_System_Conn.conn = value
    End Set
End Property

Public Property connstr() As Object
    Get
        Return ASPX_System_Conn.connstr
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.connstr = value
    End Set
End Property

Public Property db() As Object
    Get
        ' Like conn, this keeps no copy on the page. Reading it twice can give two different
        ' results if the helper changes db between the reads.
        Return ASPX_System_Conn.db
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.db = value
    End Set
End Property

Public Property rs() As Object
    Get
        Return ASPX_System_Conn.rs
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs = value
    End Set
End Property

Public Property rs1() As Object
    Get
        Return ASPX_System_Conn.rs1
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs1 = value
    End Set
End Property

Public Property rs2() As Object
    Get
        Return ASPX_System_Conn.rs2
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs2 = value
    End Set
End Property

Public Property sql() As Object
    Get
        Return ASPX_System_Conn.sql
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.sql = value
    End Set
End Property

Public Property g_Key() As Object
    Get
        Return ASPX_System_Conn.g_Key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.g_Key = value
    End Set
End Property

Public Property ProPrice() As Object
    Get
        ' ProPrice lives directly on the connection helper, one level down, unlike the settings
        ' below, which are two levels down.
        Return ASPX_System_Conn.ProPrice
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ProPrice = value
    End Set
End Property

''' <summary>
''' Settings properties reach two levels down, through ASPX_System_Function and then
''' ASPX_System_Const. They work only once ASPX_System_Conn has those members in place.
''' </summary>
Public Property IsSqlDataBase() As Object
    Get
        ' This line dereferences three objects in turn: ASPX_System_Conn, its ASPX_System_Function
        ' and that one's ASPX_System_Const. If any of them is Nothing, the NullReferenceException
        ' does not say which one.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
End Property

Public Property DEF_FSOname() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
    End Set
End Property

Public Property DEF_SQLserver() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
End Property

Public Property DEF_SQLdatabase() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
End Property

Public Property DEF_SQLusername() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
End Property

''' <summary>
''' Reads and writes hit the same constants object that the connection helper uses. A value set here
''' is therefore what that helper sees for the rest of the request.
''' </summary>
Public Property DEF_SQLpassword() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
End Property

Public Property DEF_ShopDatabase() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
End Property

Public Property DEF_QShopWebKey() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
    End Set
End Property

Public Property DEF_KeyID() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
    End Set
End Property

Public Property EnableSiteManageCode() As Object
    Get
        ' Like every settings property, the value comes back untyped. Callers that compare or do
        ' arithmetic on it rely on late-bound conversion.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
    End Set
End Property

Public Property SiteManageCode() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
    End Set
End Property

Public Property weburl() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
End Property

Public Property HomePage() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
    End Set
End Property

Public Property HTMLname() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
    End Set
End Property

Public Property TemplateON() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
    End Set
End Property

Public Property GradeName() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
    End Set
End Property

Public Property PriceName() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
    End Set
End Property

Public Property Magazine() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
    End Set
End Property

Public Property Discount0() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
    End Set
End Property

Public Property PriceNo0() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
    End Set
End Property

Public Property PriceShow0() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
    End Set
End Property

Public Property SP() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
    End Set
End Property

Public Property epaymin() As Object
    Get
        ' Forwarded without conversion or range checking. Whatever type and value the constants
        ' object holds is returned as is.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
    End Set
End Property

Public Property DepositOutMin() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
    End Set
End Property

Public Property epay_key() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
    End Set
End Property

Public Property epay_v_mid() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
    End Set
End Property

Public Property alipay_key() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
    End Set
End Property

Public Property alipay_email() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
    End Set
End Property

Public Property alipay_yck() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
    End Set
End Property

Public Property alipay_partner() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
    End Set
End Property

Public Property HDFKcity() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
    End Set
End Property

Public Property HDFKcityAll() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
    End Set
End Property

Public Property lookpage() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
    End Set
End Property

Public Property looknewspage() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
    End Set
End Property

Public Property PnoNews() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
    End Set
End Property

Public Property ClassSeoFolder() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
    End Set
End Property

Public Property ProductFolder() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
    End Set
End Property

Public Property NewFolder() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
    End Set
End Property

Public Property OtherHtmlName() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
    End Set
End Property

Public Property NewProHtmlName() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
    End Set
End Property

Public Property ClassSeoISPY() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
    End Set
End Property

Public Property ClassSeoOK() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
    End Set
End Property

Public Property LookPic() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
    End Set
End Property

Public Property LookPicture() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
    End Set
End Property

Public Property OtherPicw() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
    End Set
End Property

Public Property OtherPich() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
    End Set
End Property

''' <summary>
''' Cookie and session names come from ASPX_System_SetCookies under the connection helper, not from
''' the constants object used above.
''' </summary>
Public Property MyHost() As Object
    Get
        ' This chain branches off the connection helper at ASPX_System_SetCookies and does not
        ' pass through ASPX_System_Function. It therefore depends on a different member being set.
        Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
    End Set
End Property

Public Property DEF_shopCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
    End Set
End Property

Public Property DEF_CartCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
    End Set
End Property

Public Property DEF_shopsession() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
    End Set
End Property

Public Property DEF_CommendCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
    End Set
End Property

Public Property DEF_HitCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
    End Set
End Property

Public Property DEF_POPerCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
    End Set
End Property

Public Property DEF_BrowseCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
    End Set
End Property

Public Property servName() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.servName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.servName = value
    End Set
End Property

Public Property Csbefore() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
    End Set
End Property

Public Property DEF_AdminCookies() As Object
    Get
        ' Same pass-through as the other cookie names. Writing it changes the name the SetCookies
        ' object reads from then on.
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
    End Set
End Property

Public Property DEF_Adminsession() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
    End Set
End Property

Public Property DEF_Adminrank() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
    End Set
End Property

Public Property DEF_tempCookies() As Object
    Get
        Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
    End Set
End Property

Public Sub OpenConn()
    ' The page adds nothing around the helper's open. Any exception it raises reaches the caller,
    ' which is how HtmlShop_Page_Init would see a failed open.
    ASPX_System_Conn.OpenConn()
End Sub

Public Sub CloseConn()
    ' HtmlShop_Page_Init can reach this twice on the Save path. Once is inside the Save case and
    ' once is after Select, should execution continue past the redirect.
    ASPX_System_Conn.CloseConn()
End Sub

Public Function CheckSytavexHtmlShop()
    ' Takes no arguments and hands back the helper's result as an Object, without looking at it.
    Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function

''' <summary>
''' Utility wrappers keep their parameters ByRef. If the helper writes to a parameter, the write
''' passes through this layer to the caller's variable. Untyped parameters and return values are
''' Object, which compiles only with Option Strict Off.
''' </summary>
Public Function Checkfile(ByRef Filepath)
    ' The page does no checking of its own. The helper alone decides how an empty or missing path
    ' is handled, and its exceptions propagate unchanged.
    Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
End Function

Public Function ReadText(ByRef Fileurl, ByRef Charset)
    Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
End Function

Public Function getEnglish(ByRef HtmlShop_Str)
    Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
End Function

Public Function pinyin(ByRef chinese)
    Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
End Function

Public Function ReplaceConstChar(ByRef strChar)
    Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
End Function

Public Function getFileContents(ByRef strIncludeFile)
    Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
End Function

Public Function setFileContents(ByRef strIncludeFile, ByRef text)
    ' Both arguments are ByRef. A caller who passes a literal or an expression gets a temporary
    ' copy, so any write the helper makes to it is lost; a variable or field receives the write.
    Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
End Function

Public Function opFileExist(ByRef strFilePathName)
    Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
End Function

Public Function opPathExist(ByRef strFilePath)
    Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
End Function

Public Function CreateTxtFile(ByRef strFilePathName)
    Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
End Function

Public Function CreateDIR(ByRef LocalPath)
    Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
End Function

Public Function getHTTPPage(ByRef Path)
    Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
End Function

Public Function GetBody(ByRef url)
    Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
End Function

Public Function BytesToBstr(ByRef body, ByRef Cset)
    Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
End Function

Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
    Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
End Function

Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
    ' Five ByRef arguments are passed straight through. If a caller passes a property, Visual
    ' Basic copies the value in and writes it back through the setter after the call returns.
    Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
End Function

Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
    Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
End Function

Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
    Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
End Function

Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
    Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
End Function

Public Function UpdateClassProNum()
    Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function

Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
    ' Returns whatever the helper produces. Nothing here writes to the response, so any output
    ' comes from the helper itself.
    Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
End Function

Public Function AutoConfirm(ByRef intDays)
    Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function

Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
    ' Six arguments are forwarded in the same order as declared. Reordering them here would
    ' silently pass them to the wrong parameters, since none are typed.
    Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function

Public Function JoinChar(ByRef strUrl)
    Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function

Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
    Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function

Public Function MessageError(ByRef ErrorContent)
    Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function

''' <summary>
''' From here on, calls go one level deeper, to ASPX_System_FunctionGlobal under
''' ASPX_System_Function.
''' </summary>
Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
    ' This is the first of the calls that sit three levels deep. ASPX_System_FunctionGlobal must
    ' also be set on ASPX_System_Function, or the call throws before reaching the helper.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
End Function

Public Function FormatSQL(ByRef strChar)
    ' The page applies no escaping itself. The result is exactly what the helper returns for
    ' strChar.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
End Function

Public Function disHTMLEncode2(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
End Function

Public Function HTMLEncode2(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
End Function

Public Function dvHTMLEncode(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
End Function

Public Function strGetTime(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
End Function

Public Function strGetDate(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
End Function

Public Function GetDateNum(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
End Function

Public Function strGetTimeM(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
End Function

Public Function strGetYM(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
End Function

Public Function strGetTimeHN(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
End Function

Public Function strGetTimeDHMS(ByRef intTimeS)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
End Function

Public Function GetRandNum(ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
End Function

Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
End Function

Public Function CreateSerial()
    ' No arguments. Each call goes to the helper, so whether two calls can return the same value
    ' depends entirely on that helper.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function

Public Function EnSunCode(ByRef strCryptThis)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
End Function

Public Function DeSytavexKeyCode(ByRef strEncrypted)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
End Function

Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
End Function

Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
    ' Table, condition and field name pass through unmodified. This layer adds no quoting.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
End Function

Public Function GetAllSortID(ByRef intClassID)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
End Function

Public Function ReplaceGLable(ByRef strCode)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
End Function

Public Function GetGlobalSub(ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
End Function

Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
End Function

Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
End Function

Public Function AbsoluteURL(ByRef strURL)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
End Function

Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
End Function

Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
    ' Five ByRef arguments are forwarded. As with the other wrappers, any write the helper makes
    ' to intX or intY reaches a caller's variable.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
End Function

''' <summary>
''' Goes through ASPX_System_FunctionSystem, not ASPX_System_FunctionGlobal like the functions
''' above.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function

''' <summary>
''' This is the only forwarder that uses ASPX_System_CheckAdmin rather than the connection helper.
''' It needs that helper initialized.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
    Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function

''' <summary>
''' Shared, so it can be read without a page instance. The Get assigns the property's implicit
''' return variable. MD5 works on 32-bit words, each made of 4 bytes of 8 bits.
''' </summary>
Public Shared ReadOnly Property BITS_TO_A_BYTE()
    Get
        BITS_TO_A_BYTE = 8
    End Get
End Property

Public Shared ReadOnly Property BYTES_TO_A_WORD()
    Get
        BYTES_TO_A_WORD = 4
    End Get
End Property

''' <summary>
''' Must stay equal to BYTES_TO_A_WORD times BITS_TO_A_BYTE: 4 × 8 = 32.
''' </summary>
Public Shared ReadOnly Property BITS_TO_A_WORD()
    Get
        ' The same fixed value is returned on every read, with no dependence on the page instance.
        BITS_TO_A_WORD = 32
    End Get
End Property

''' <summary>
''' HtmlShop_InitIncludeFiles sets this last. Until it does, m_lOnBits, m_l2Power and every MD5
''' forwarder below throw NullReferenceException, including the MD5 call used by HtmlShop_Page_Init.
''' </summary>
Public ASPX_System_MD5 As _System_MD5

''' <summary>
''' Untyped property. Get and set pass through to the MD5 helper, which holds the value.
''' </summary>
Public Property m_lOnBits()
    Get
        ' Returns the helper's current value. The page keeps no cached copy, so it reflects any
        ' change the helper has made.
        Return ASPX_System_MD5.m_lOnBits
    End Get
    Set(ByVal value)
        ASPX_System_MD5.m_lOnBits = value
    End Set
End Property

Public Property m_l2Power()
    Get
        ' The page stores nothing, so whatever the MD5 helper holds is returned as is.
        Return ASPX_System_MD5.m_l2Power
    End Get
    Set(ByVal value)
        ASPX_System_MD5.m_l2Power = value
    End Set
End Property

''' <summary>
''' a is ByRef through both layers, so a new value the helper's step writes to it lands in the
''' caller's variable. The four step subs share one signature and differ only in which helper step
''' they call.
''' </summary>
Public Sub md5_FF(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
    ' All seven arguments are ByRef. The helper can update a, and the other six arrive as
    ' references to the caller's variables, not copies.
    ASPX_System_MD5.md5_FF(a, b, c, d, x, s, ac)
End Sub

Public Sub md5_GG(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
    ASPX_System_MD5.md5_GG(a, b, c, d, x, s, ac)
End Sub

Public Sub md5_HH(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
    ASPX_System_MD5.md5_HH(a, b, c, d, x, s, ac)
End Sub

Public Sub md5_II(ByRef a, ByRef b, ByRef c, ByRef d, ByRef x, ByRef s, ByRef ac)
    ASPX_System_MD5.md5_II(a, b, c, d, x, s, ac)
End Sub

Public Function LShift(ByRef lValue, ByRef iShiftBits)
    ' The helper computes the result and it comes back as an Object. The page applies no masking
    ' to keep it within 32 bits.
    Return ASPX_System_MD5.LShift(lValue, iShiftBits)
End Function

Public Function RShift(ByRef lValue, ByRef iShiftBits)
    Return ASPX_System_MD5.RShift(lValue, iShiftBits)
End Function

Public Function RotateLeft(ByRef lValue, ByRef iShiftBits)
    ' Both arguments are passed through. Any wrap of the shift count or the value is left to the
    ' helper.
    Return ASPX_System_MD5.RotateLeft(lValue, iShiftBits)
End Function

''' <summary>
''' MD5 sums wrap modulo 2^32. For example, &amp;HFFFFFFFF plus 1 gives 0. Both arguments go to the
''' helper unchanged.
''' </summary>
Public Function AddUnsigned(ByRef lX, ByRef lY)
    ' No conversion happens at this layer. If the caller passes non-numeric Objects, the failure
    ' comes from inside the helper.
    Return ASPX_System_MD5.AddUnsigned(lX, lY)
End Function

''' <summary>
''' MD5 uses four auxiliary functions, one per round of 16 steps. Each takes three 32-bit words and
''' returns one.
''' </summary>
Public Function md5_F(ByRef x, ByRef y, ByRef z)
    Return ASPX_System_MD5.md5_F(x, y, z)
End Function

Public Function md5_G(ByRef x, ByRef y, ByRef z)
    Return ASPX_System_MD5.md5_G(x, y, z)
End Function

Public Function md5_H(ByRef x, ByRef y, ByRef z)
    Return ASPX_System_MD5.md5_H(x, y, z)
End Function

Public Function md5_I(ByRef x, ByRef y, ByRef z)
    Return ASPX_System_MD5.md5_I(x, y, z)
End Function

''' <summary>
''' MD5 pads a message to a multiple of 16 words of 32 bits (512 bits). A 3-byte message, plus the
''' padding bit and the 64-bit length, still fits in one block of 16 words.
''' </summary>
Public Function ConvertToWordArray(ByRef sMessage)
    ' Returns the helper's result as an Object. Callers that index into it depend on the helper
    ' having returned an array.
    Return ASPX_System_MD5.ConvertToWordArray(sMessage)
End Function

''' <summary>
''' An MD5 digest is four 32-bit words of 8 hex digits each, 32 hex characters in all.
''' </summary>
Public Function WordToHex(ByRef lValue)
    Return ASPX_System_MD5.WordToHex(lValue)
End Function

Public Function MD5(ByRef sMessage)
    ' HtmlShop_Page_Init calls this with CStr of the posted password. The hex string returned is
    ' what goes into the @password parameter.
    Return ASPX_System_MD5.MD5(sMessage)
End Function


''' <summary>
''' These page fields are untyped, so they are Object, and they are Nothing until something assigns
''' them.
''' </summary>
Public HtmlShop_Action
''' <summary>
''' After HtmlShop_Page_Init runs, this holds a boxed Long taken from the posted form. Both the SQL
''' parameters and the redirect URL use it.
''' </summary>
Public userid
Public SytavexShopXML
Public AdminUserName
Public AdminLoginCount
Public AdminUserFlag
Public AdminLoginCode
''' <summary>
''' Runs on every load, postbacks included, because nothing checks IsPostBack. Each request
''' therefore builds a fresh set of helpers.
''' </summary>
Protected Sub Page_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    ' This has to come before HtmlShop_InitIncludeFiles, which copies HtmlShop_Host_Class_Object
    ' into each helper. Run the other way round, every helper would be handed Nothing instead of
    ' this page.
    HtmlShop_Host_Class_Object = Me
    ' Every forwarding property and method in this class dereferences a helper created here.
    ' HtmlShop_Page_Init, and anything else that touches those members, must run after this call
    ' or it throws NullReferenceException.
    HtmlShop_InitIncludeFiles()
    ' Every path through HtmlShop_Page_Init that completes without an exception ends in
    ' Response.Redirect. The page therefore renders no content of its own for a request.
    Call HtmlShop_Page_Init()
End Sub

Public Sub HtmlShop_InitIncludeFiles()

        ' Helpers are created in a fixed order: Conn, then CheckAdmin, then MD5. All settings,
        ' cookie names and most utilities hang off Conn, so most of this page depends on it.
        ASPX_System_Conn = New _System_Conn()
        ' The host reference is assigned before the helper's own HtmlShop_InitIncludeFiles runs,
        ' so it is already set during that call. The two helpers below follow the same order.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' The helper's own init runs only after its host reference is set, so code in that init
        ' can already reach this page.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ' Created independently of the connection helper. The page passes it only the same host
        ' reference, not ASPX_System_Conn.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

        ' Created last. MD5 calls only work once this line and the init below have run.
        ASPX_System_MD5 = New _System_MD5()
        ASPX_System_MD5.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_MD5.HtmlShop_InitIncludeFiles()

End Sub
''' <summary>
''' After this, ASPX_System_Conn, ASPX_System_CheckAdmin and ASPX_System_MD5 are Nothing, and any
''' forwarder called later throws NullReferenceException. Calling it before
''' HtmlShop_InitIncludeFiles, or a second time, also throws, because the first unload call is then
''' made on a field that is already Nothing.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()

        ' Each helper is unloaded before its field is cleared. Clearing the field first would
        ' leave nothing to call HtmlShop_UnloadIncludeFiles on.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field makes any later forwarder fail at once with NullReferenceException,
        ' instead of using a helper that has already been unloaded.
        ASPX_System_Conn = Nothing

        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ' Same unload-then-clear order as the connection helper. Reversing it would throw before
        ' the unload ran.
        ASPX_System_CheckAdmin = Nothing

        ASPX_System_MD5.HtmlShop_UnloadIncludeFiles()
        ' Last of the three. If an earlier unload throws, this helper is neither unloaded nor
        ' cleared.
        ASPX_System_MD5 = Nothing

End Sub
''' <summary>
''' Per HtmlShop_Action: Save stores the details posted by _System_UserOperational (and the MD5 of a
''' new password, if one was given); Del deletes the member.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' Both are untyped Objects, so cmd.Parameters, AddWithValue and ExecuteNonQuery are resolved
    ' by late binding at run time.
    Dim cmd, k
    ' Only the POST body is read. An action sent in the query string is ignored and leads straight
    ' to the final redirect.
    HtmlShop_Action = Request.Form("HtmlShop_Action")
    ' CLng throws InvalidCastException for non-numeric text. Numeric text is rounded to a whole
    ' number, for example "12.6" gives 13 and "2.5" gives 2, so a fractional id can target a
    ' different row.
    userid = CLng(Request.Form("userid"))
    ' Opened before the Select so that either branch can build its command on conn. The action
    ' value is not checked first, so an unknown action still opens and then closes the connection.
    OpenConn()
    ' HtmlShop_Action is compared as an Object against string literals. Under the default binary
    ' comparison "save" or "del" matches neither case and only the closing lines run.
    Select Case HtmlShop_Action
        Case "Save"
            ' The password column is added only when the posted password is non-empty. A missing
            ' field compares equal to "", so it counts as empty too. With a password, the SQL ends
            ' "UserPrivate=@UserPrivate, password=@password WHERE userid=@id". CStr is needed
            ' because IIf returns Object, which makes the concatenation an Object too.
            cmd = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_User SET RealName=@RealName, email=@email, UserIM=@UserIM, Dname=@Dname, Dprovince=@Dprovince, Dcity=@Dcity, Daddress=@Daddress, Dpostcode=@Dpostcode, Dtel=@Dtel, UserPrivate=@UserPrivate" & IIf(Request.Form("password") <> "", ", password=@password", "") & " WHERE userid=@id"), conn)
            ' The ten names serve as column parameter names and as form field names. A column
            ' added to the UPDATE must also be added here, or its parameter has no value.
            For Each k In Split("RealName,email,UserIM,Dname,Dprovince,Dcity,Daddress,Dpostcode,Dtel,UserPrivate", ",")
                ' Prefixing "" turns a missing form field into an empty string, not Nothing. For
                ' example, with no Dtel field posted, @Dtel is "" and the column is cleared rather
                ' than left unchanged. CStr(k) is needed because k is an untyped loop variable.
                cmd.Parameters.AddWithValue("@" & k, "" & Request.Form(CStr(k)))
            Next
            ' The hash is computed through the page's MD5 forwarder on every Save, whether or not
            ' the SQL includes the password column.
            cmd.Parameters.AddWithValue("@password", MD5(CStr(Request.Form("password"))))
            cmd.Parameters.AddWithValue("@id", userid)
            ' The affected-row count is not read, so the page cannot tell a successful update from
            ' one that matched no row.
            cmd.ExecuteNonQuery()
            ' Closed here because Response.Redirect with a URL ends the response in ASP.NET, so
            ' the close after End Select would normally not be reached on this path.
            CloseConn()
            Response.Redirect("_System_UserOperational.aspx?userid=" & userid)
        Case "Del"
            cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_User WHERE userid=@id", conn)
            cmd.Parameters.AddWithValue("@id", userid)
            cmd.ExecuteNonQuery()
    End Select
    ' Both the Del path and any unmatched action end here. Save reaches it only if the redirect
    ' above did not end the request.
    CloseConn()
    ' Every action other than Save finishes on the user list page. This includes an empty or
    ' unknown action, after no database change.
    Response.Redirect("_System_User.aspx")
End Sub
End Class
