Imports System
Imports System.Web
Imports System.IO
Imports System.Security
Imports System.Text.Encoding
Imports System.Data.OleDb
Imports System.Web.UI.Page
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Web.HttpUtility
Imports System.Security.Cryptography
Imports System.Web.Mail
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class _System_SaveAdjustment
Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the page itself. Page_Load assigns it, and HtmlShop_InitIncludeFiles passes it to
    ''' every helper. It is declared without a type, so it is Object and every call made through it
    ''' is late bound.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Set only in HtmlShop_Page_Init, from the posted form field of the same name. It picks the
    ''' Select Case branch there, and it decides whether the amount is negated. A request without
    ''' that form field leaves it Nothing.
    ''' </summary>
    Public HtmlShop_Action

    ''' <summary>
    ''' These are the helper instances this page creates. Each is Nothing until
    ''' HtmlShop_InitIncludeFiles runs and becomes Nothing again after HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public ASPX_System_SystemConfig As _System_SystemConfig
    Public ASPX_System_FunctionMessage As _System_FunctionMessage
    Public ASPX_System_PayType As _System_PayType

''' <summary>
''' These are declared without As, so each one is Object and starts as Nothing. Arithmetic and
''' comparisons on them are resolved at run time, and the result depends on what was stored.
''' </summary>
Public userid,username,ScoreAmount,ScoreShow,PointAmount,PointShow,InAmount,InKind,InShow,OutAmount,OutState,OutShow,ReduceAmount,ReduceKind,ReduceShow,temp,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode,t
''' <summary>
''' Creates the five helpers in a fixed order, starting with ASPX_System_Conn. Each helper gets the
''' host reference before its own HtmlShop_InitIncludeFiles call, so it can reach this page while it
''' initialises. Calling this a second time replaces every helper with a fresh instance and drops
''' any values set through the forwarding properties below.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
'-- Start Class Support File --
ASPX_System_Conn = New _System_Conn()
' This is assigned before the helper's own init call below, and the same order holds for the other
' four helpers. Swapping the two lines would start the helper with no host.
ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
' If this init call throws, the fields of the four later helpers are not reassigned and keep
' whatever they held before this method ran.
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
' Each helper is given only the host reference. No helper is handed another helper directly, so
' they can reach one another only through the page.
ASPX_System_CheckAdmin = New _System_CheckAdmin()
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
ASPX_System_SystemConfig = New _System_SystemConfig()
ASPX_System_SystemConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles()
ASPX_System_FunctionMessage = New _System_FunctionMessage()
ASPX_System_FunctionMessage.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_FunctionMessage.HtmlShop_InitIncludeFiles()
' The pay-type helper is set up last, so StrInKind and StrOutKind can be reached only after the
' four earlier helpers have initialised without throwing.
ASPX_System_PayType = New _System_PayType()
ASPX_System_PayType.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
ASPX_System_PayType.HtmlShop_InitIncludeFiles()
'-- End Class Support File --
End Sub
''' <summary>
''' Mirrors HtmlShop_InitIncludeFiles. Each helper runs its own unload before its field is cleared.
''' After this has run, every forwarding member of this class throws NullReferenceException until
''' HtmlShop_InitIncludeFiles runs again. Calling this twice in a row throws on the first line for
''' the same reason.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
'-- Start Class Support File --
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
' Each field is cleared only after its own unload call returns. If an unload throws, that helper
' and every later one keep their instances.
ASPX_System_Conn = Nothing
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin = Nothing
ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles()
ASPX_System_SystemConfig = Nothing
ASPX_System_FunctionMessage.HtmlShop_UnloadIncludeFiles()
ASPX_System_FunctionMessage = Nothing
ASPX_System_PayType.HtmlShop_UnloadIncludeFiles()
ASPX_System_PayType = Nothing
'-- End Class Support File --
End Sub
    ''' <summary>
    ''' Page_Load is the only entry point shown, and its three steps must stay in this order.
    ''' HtmlShop_InitIncludeFiles hands the host reference to each helper, so the reference has to
    ''' be set first. HtmlShop_Page_Init runs after every helper field is populated, which matters
    ''' because almost every member of this class dereferences one of those fields.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must come before HtmlShop_InitIncludeFiles, which copies this field into each
        ' helper. If it moved later, every helper would receive Nothing as its host.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' This runs last because any forwarding property or function it touched would throw
        ' NullReferenceException while the helper fields are still Nothing.
        HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' This property is Shared and read-only. It needs no instance and no helper, so it can be read
    ''' before Page_Load or after HtmlShop_UnloadIncludeFiles, and every read returns the same fixed
    ''' string.
    ''' </summary>
    Public Shared ReadOnly Property [QShopWebCode0]() As Object
        Get
            [QShopWebCode0] = "YOUR_QSHOP_WEB_CODE_0"
        End Get
    End Property
    ''' <summary>
    ''' Same as QShopWebCode0: it is Shared and independent of every helper.
    ''' </summary>
    Public Shared ReadOnly Property [QShopWebCode1]() As Object
        Get
            [QShopWebCode1] = "YOUR_QSHOP_WEB_CODE_1"
        End Get
    End Property
    ''' <summary>
    ''' From here down the page keeps no state of its own. Each property reads and writes the member
    ''' of the same name on a helper, so a value set here is the value the helper sees, and the
    ''' reverse. For example, assigning sql here replaces the text held by ASPX_System_Conn, and rs,
    ''' rs1 and rs2 are that helper's objects, reached through it on every access. Each getter
    ''' assigns to the property name, which in Visual Basic sets the return value.
    ''' </summary>
    Public Property [conn]() As Object
        Get
            ' HtmlShop_Page_Init calls OpenConn and then passes this value as the connection
            ' argument of every MySqlCommand it builds. The value is read afresh from
            ' ASPX_System_Conn on each access.
            [conn] = ASPX_System_Conn.[conn]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[conn] = Value
        End Set
    End Property
    Public Property [connstr]() As Object
        Get
            [connstr] = ASPX_System_Conn.[connstr]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[connstr] = Value
        End Set
    End Property
    Public Property [db]() As Object
        Get
            [db] = ASPX_System_Conn.[db]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[db] = Value
        End Set
    End Property
    Public Property [rs]() As Object
        Get
            ' HtmlShop_Page_Init stores its DataTable through the setter below. Each later
            ' rs.Rows(0) in that method is a new property read that returns the same table from
            ' ASPX_System_Conn, as long as nothing in between replaces it.
            [rs] = ASPX_System_Conn.[rs]
        End Get
        Set(ByVal Value As Object)
            ' The DataTable built in HtmlShop_Page_Init arrives here and is kept by
            ' ASPX_System_Conn, not by the page.
            ASPX_System_Conn.[rs] = Value
        End Set
    End Property
    Public Property [rs1]() As Object
        Get
            [rs1] = ASPX_System_Conn.[rs1]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[rs1] = Value
        End Set
    End Property
    Public Property [rs2]() As Object
        Get
            [rs2] = ASPX_System_Conn.[rs2]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[rs2] = Value
        End Set
    End Property
    Public Property [sql]() As Object
        Get
            [sql] = ASPX_System_Conn.[sql]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[sql] = Value
        End Set
    End Property
    Public Property [g_Key]() As Object
        Get
            [g_Key] = ASPX_System_Conn.[g_Key]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[g_Key] = Value
        End Set
    End Property
    Public Property [ProPrice]() As Object
        Get
            [ProPrice] = ASPX_System_Conn.[ProPrice]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.[ProPrice] = Value
        End Set
    End Property
    ''' <summary>
    ''' These members sit two levels deeper, on
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const, and a Nothing at any level throws
    ''' on access. Setting one here changes the value seen by every caller that goes through the
    ''' same ASPX_System_Conn instance, not a copy local to this page.
    ''' </summary>
    Public Property [IsSqlDataBase]() As Object
        Get
            [IsSqlDataBase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase] = Value
        End Set
    End Property
    Public Property [DEF_FSOname]() As Object
        Get
            [DEF_FSOname] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname] = Value
        End Set
    End Property
    Public Property [DEF_SQLserver]() As Object
        Get
            [DEF_SQLserver] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver] = Value
        End Set
    End Property
    Public Property [DEF_SQLdatabase]() As Object
        Get
            [DEF_SQLdatabase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase] = Value
        End Set
    End Property
    Public Property [DEF_SQLusername]() As Object
        Get
            [DEF_SQLusername] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername] = Value
        End Set
    End Property
    Public Property [DEF_SQLpassword]() As Object
        Get
            [DEF_SQLpassword] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword] = Value
        End Set
    End Property
    Public Property [DEF_ShopDatabase]() As Object
        Get
            [DEF_ShopDatabase] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase] = Value
        End Set
    End Property
    Public Property [DEF_QShopWebKey]() As Object
        Get
            [DEF_QShopWebKey] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey] = Value
        End Set
    End Property
    Public Property [DEF_KeyID]() As Object
        Get
            [DEF_KeyID] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID] = Value
        End Set
    End Property
    Public Property [EnableSiteManageCode]() As Object
        Get
            [EnableSiteManageCode] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode] = Value
        End Set
    End Property
    Public Property [SiteManageCode]() As Object
        Get
            [SiteManageCode] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode] = Value
        End Set
    End Property
    Public Property [weburl]() As Object
        Get
            [weburl] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl] = Value
        End Set
    End Property
    Public Property [HomePage]() As Object
        Get
            [HomePage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage] = Value
        End Set
    End Property
    Public Property [HTMLname]() As Object
        Get
            [HTMLname] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname] = Value
        End Set
    End Property
    Public Property [TemplateON]() As Object
        Get
            [TemplateON] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON] = Value
        End Set
    End Property
    Public Property [GradeName]() As Object
        Get
            [GradeName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName] = Value
        End Set
    End Property
    Public Property [PriceName]() As Object
        Get
            [PriceName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName] = Value
        End Set
    End Property
    Public Property [Magazine]() As Object
        Get
            [Magazine] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine] = Value
        End Set
    End Property
    Public Property [Discount0]() As Object
        Get
            [Discount0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0] = Value
        End Set
    End Property
    Public Property [PriceNo0]() As Object
        Get
            [PriceNo0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0] = Value
        End Set
    End Property
    Public Property [PriceShow0]() As Object
        Get
            [PriceShow0] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0] = Value
        End Set
    End Property
    Public Property [SP]() As Object
        Get
            ' HtmlShop_Page_Init writes this value immediately before the deposit balance on the
            ' display page, with no separator between them.
            [SP] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP] = Value
        End Set
    End Property
    Public Property [epaymin]() As Object
        Get
            [epaymin] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin] = Value
        End Set
    End Property
    Public Property [DepositOutMin]() As Object
        Get
            [DepositOutMin] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin] = Value
        End Set
    End Property
    Public Property [epay_key]() As Object
        Get
            [epay_key] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key] = Value
        End Set
    End Property
    Public Property [epay_v_mid]() As Object
        Get
            [epay_v_mid] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid] = Value
        End Set
    End Property
    Public Property [alipay_key]() As Object
        Get
            [alipay_key] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key] = Value
        End Set
    End Property
    Public Property [alipay_email]() As Object
        Get
            [alipay_email] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email] = Value
        End Set
    End Property
    Public Property [alipay_yck]() As Object
        Get
            [alipay_yck] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck] = Value
        End Set
    End Property
    Public Property [alipay_partner]() As Object
        Get
            [alipay_partner] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner] = Value
        End Set
    End Property
    Public Property [HDFKcity]() As Object
        Get
            [HDFKcity] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity] = Value
        End Set
    End Property
    Public Property [HDFKcityAll]() As Object
        Get
            [HDFKcityAll] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll] = Value
        End Set
    End Property
    Public Property [lookpage]() As Object
        Get
            [lookpage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage] = Value
        End Set
    End Property
    Public Property [looknewspage]() As Object
        Get
            [looknewspage] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage] = Value
        End Set
    End Property
    Public Property [PnoNews]() As Object
        Get
            [PnoNews] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews] = Value
        End Set
    End Property
    Public Property [ClassSeoFolder]() As Object
        Get
            [ClassSeoFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder] = Value
        End Set
    End Property
    Public Property [ProductFolder]() As Object
        Get
            [ProductFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder] = Value
        End Set
    End Property
    Public Property [NewFolder]() As Object
        Get
            [NewFolder] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder] = Value
        End Set
    End Property
    Public Property [OtherHtmlName]() As Object
        Get
            [OtherHtmlName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName] = Value
        End Set
    End Property
    Public Property [NewProHtmlName]() As Object
        Get
            [NewProHtmlName] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName] = Value
        End Set
    End Property
    Public Property [ClassSeoISPY]() As Object
        Get
            [ClassSeoISPY] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY] = Value
        End Set
    End Property
    Public Property [ClassSeoOK]() As Object
        Get
            [ClassSeoOK] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK] = Value
        End Set
    End Property
    Public Property [LookPic]() As Object
        Get
            [LookPic] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic] = Value
        End Set
    End Property
    Public Property [LookPicture]() As Object
        Get
            [LookPicture] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture] = Value
        End Set
    End Property
    Public Property [OtherPicw]() As Object
        Get
            [OtherPicw] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw] = Value
        End Set
    End Property
    Public Property [OtherPich]() As Object
        Get
            [OtherPich] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich] = Value
        End Set
    End Property
    ''' <summary>
    ''' The cookie and session names below live on ASPX_System_Conn.ASPX_System_SetCookies rather
    ''' than on ASPX_System_Function. They depend on that member being set, independently of the
    ''' constants above.
    ''' </summary>
    Public Property [MyHost]() As Object
        Get
            [MyHost] = ASPX_System_Conn.ASPX_System_SetCookies.[MyHost]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[MyHost] = Value
        End Set
    End Property
    Public Property [DEF_shopCookies]() As Object
        Get
            [DEF_shopCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies] = Value
        End Set
    End Property
    Public Property [DEF_CartCookies]() As Object
        Get
            [DEF_CartCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies] = Value
        End Set
    End Property
    Public Property [DEF_shopsession]() As Object
        Get
            [DEF_shopsession] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession] = Value
        End Set
    End Property
    Public Property [DEF_CommendCookies]() As Object
        Get
            [DEF_CommendCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies] = Value
        End Set
    End Property
    Public Property [DEF_HitCookies]() As Object
        Get
            [DEF_HitCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies] = Value
        End Set
    End Property
    Public Property [DEF_POPerCookies]() As Object
        Get
            [DEF_POPerCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies] = Value
        End Set
    End Property
    Public Property [DEF_BrowseCookies]() As Object
        Get
            [DEF_BrowseCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies] = Value
        End Set
    End Property
    Public Property [servName]() As Object
        Get
            [servName] = ASPX_System_Conn.ASPX_System_SetCookies.[servName]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[servName] = Value
        End Set
    End Property
    Public Property [Csbefore]() As Object
        Get
            [Csbefore] = ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore] = Value
        End Set
    End Property
    Public Property [DEF_AdminCookies]() As Object
        Get
            [DEF_AdminCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies] = Value
        End Set
    End Property
    Public Property [DEF_Adminsession]() As Object
        Get
            [DEF_Adminsession] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession] = Value
        End Set
    End Property
    Public Property [DEF_Adminrank]() As Object
        Get
            [DEF_Adminrank] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank] = Value
        End Set
    End Property
    Public Property [DEF_tempCookies]() As Object
        Get
            [DEF_tempCookies] = ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies]
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies] = Value
        End Set
    End Property

    ''' <summary>
    ''' These are thin wrappers over ASPX_System_Conn. Every parameter is ByRef and is passed
    ''' straight on to the callee's ByRef parameter, so a reassignment inside the callee reaches the
    ''' caller's variable. For example, if FormatSQL assigned to strChar, the variable x in
    ''' FormatSQL(x) would change too. When a property such as sql is passed as one of these
    ''' arguments, Visual Basic copies the value in and calls the setter with the result after the
    ''' call returns. Functions declared without As return Object.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this once, before its first query, and then uses conn for all
        ' of its commands.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' HtmlShop_Page_Init calls this before each MessageError, before the redirect and before
        ' writing the page.
        ASPX_System_Conn.CloseConn()
    End Sub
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
    Public Function setFileContents(ByRef strIncludeFile, ByRef [text])
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, [text])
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
    ''' <summary>
    ''' HtmlShop_Page_Init calls this for a missing member, a bad amount and an insufficient
    ''' balance, each time right after CloseConn.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest, FormatSQL and the encoding, date, random and URL wrappers below go through
    ''' ASPX_System_FunctionGlobal, one level below ASPX_System_Function. They throw if that member
    ''' is Nothing, even when ASPX_System_Conn is set.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init reads Request and Request.Form directly and does not go through this
        ' wrapper.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        ' The statements in HtmlShop_Page_Init pass their values as command parameters and do not
        ' route them through this function.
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
    ''' This one goes through ASPX_System_FunctionSystem, not ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' This is the only call routed through ASPX_System_CheckAdmin, so it does not depend on
    ''' ASPX_System_Conn or its nested members.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

''' <summary>
''' Settings held by ASPX_System_SystemConfig. As with the properties above, a write goes straight
''' to the helper and lasts as long as that helper instance does.
''' </summary>
Public Property [StyleCss]() As Object
    Get
        [StyleCss] = ASPX_System_SystemConfig.[StyleCss]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[StyleCss] = Value
    End Set
End Property
Public Property [StylePath]() As Object
    Get
        [StylePath] = ASPX_System_SystemConfig.[StylePath]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[StylePath] = Value
    End Set
End Property
Public Property [CssFileName]() As Object
    Get
        [CssFileName] = ASPX_System_SystemConfig.[CssFileName]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[CssFileName] = Value
    End Set
End Property
Public Property [MainColor]() As Object
    Get
        [MainColor] = ASPX_System_SystemConfig.[MainColor]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MainColor] = Value
    End Set
End Property
Public Property [MainPic]() As Object
    Get
        [MainPic] = ASPX_System_SystemConfig.[MainPic]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MainPic] = Value
    End Set
End Property
''' <summary>
''' This value is not page-local. Reads and writes land on the member of the same name in
''' ASPX_System_SystemConfig, so anything else using that helper sees the same value.
''' </summary>
Public Property [i]() As Object
    Get
        [i] = ASPX_System_SystemConfig.[i]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[i] = Value
    End Set
End Property
Public Property [StyleMain]() As Object
    Get
        [StyleMain] = ASPX_System_SystemConfig.[StyleMain]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[StyleMain] = Value
    End Set
End Property
Public Property [PictureSize]() As Object
    Get
        [PictureSize] = ASPX_System_SystemConfig.[PictureSize]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[PictureSize] = Value
    End Set
End Property
Public Property [MainWidth]() As Object
    Get
        [MainWidth] = ASPX_System_SystemConfig.[MainWidth]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MainWidth] = Value
    End Set
End Property
Public Property [WebName]() As Object
    Get
        [WebName] = ASPX_System_SystemConfig.[WebName]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebName] = Value
    End Set
End Property
Public Property [WebDomain]() As Object
    Get
        [WebDomain] = ASPX_System_SystemConfig.[WebDomain]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebDomain] = Value
    End Set
End Property
Public Property [WebContact]() As Object
    Get
        [WebContact] = ASPX_System_SystemConfig.[WebContact]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebContact] = Value
    End Set
End Property
Public Property [WebLogo]() As Object
    Get
        [WebLogo] = ASPX_System_SystemConfig.[WebLogo]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebLogo] = Value
    End Set
End Property
Public Property [WebBannerHTML]() As Object
    Get
        [WebBannerHTML] = ASPX_System_SystemConfig.[WebBannerHTML]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebBannerHTML] = Value
    End Set
End Property
Public Property [WebNotify]() As Object
    Get
        [WebNotify] = ASPX_System_SystemConfig.[WebNotify]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[WebNotify] = Value
    End Set
End Property
Public Property [OPTsearch]() As Object
    Get
        [OPTsearch] = ASPX_System_SystemConfig.[OPTsearch]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[OPTsearch] = Value
    End Set
End Property
Public Property [RegMsg]() As Object
    Get
        [RegMsg] = ASPX_System_SystemConfig.[RegMsg]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[RegMsg] = Value
    End Set
End Property
Public Property [MemShop]() As Object
    Get
        [MemShop] = ASPX_System_SystemConfig.[MemShop]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MemShop] = Value
    End Set
End Property
Public Property [orderbyPRO]() As Object
    Get
        [orderbyPRO] = ASPX_System_SystemConfig.[orderbyPRO]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[orderbyPRO] = Value
    End Set
End Property
Public Property [RegScore]() As Object
    Get
        [RegScore] = ASPX_System_SystemConfig.[RegScore]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[RegScore] = Value
    End Set
End Property
Public Property [RecScore]() As Object
    Get
        [RecScore] = ASPX_System_SystemConfig.[RecScore]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[RecScore] = Value
    End Set
End Property
Public Property [Score2Desposit]() As Object
    Get
        [Score2Desposit] = ASPX_System_SystemConfig.[Score2Desposit]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[Score2Desposit] = Value
    End Set
End Property
Public Property [DeliveryMin]() As Object
    Get
        [DeliveryMin] = ASPX_System_SystemConfig.[DeliveryMin]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[DeliveryMin] = Value
    End Set
End Property
Public Property [Score2VIP]() As Object
    Get
        [Score2VIP] = ASPX_System_SystemConfig.[Score2VIP]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[Score2VIP] = Value
    End Set
End Property
Public Property [DFneedFee]() As Object
    Get
        [DFneedFee] = ASPX_System_SystemConfig.[DFneedFee]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[DFneedFee] = Value
    End Set
End Property
Public Property [Income2Desposit]() As Object
    Get
        [Income2Desposit] = ASPX_System_SystemConfig.[Income2Desposit]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[Income2Desposit] = Value
    End Set
End Property
Public Property [RegNeedPass]() As Object
    Get
        [RegNeedPass] = ASPX_System_SystemConfig.[RegNeedPass]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[RegNeedPass] = Value
    End Set
End Property
Public Property [RegPassTimes]() As Object
    Get
        [RegPassTimes] = ASPX_System_SystemConfig.[RegPassTimes]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[RegPassTimes] = Value
    End Set
End Property
Public Property [ExitTimes]() As Object
    Get
        [ExitTimes] = ASPX_System_SystemConfig.[ExitTimes]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[ExitTimes] = Value
    End Set
End Property
Public Property [NewProDate]() As Object
    Get
        [NewProDate] = ASPX_System_SystemConfig.[NewProDate]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[NewProDate] = Value
    End Set
End Property
Public Property [MailSMTP]() As Object
    Get
        [MailSMTP] = ASPX_System_SystemConfig.[MailSMTP]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MailSMTP] = Value
    End Set
End Property
Public Property [MailName]() As Object
    Get
        [MailName] = ASPX_System_SystemConfig.[MailName]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MailName] = Value
    End Set
End Property
Public Property [MailPWD]() As Object
    Get
        [MailPWD] = ASPX_System_SystemConfig.[MailPWD]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MailPWD] = Value
    End Set
End Property
Public Property [MailSign]() As Object
    Get
        [MailSign] = ASPX_System_SystemConfig.[MailSign]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MailSign] = Value
    End Set
End Property
Public Property [MailType]() As Object
    Get
        [MailType] = ASPX_System_SystemConfig.[MailType]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MailType] = Value
    End Set
End Property
Public Property [OtherSet]() As Object
    Get
        [OtherSet] = ASPX_System_SystemConfig.[OtherSet]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[OtherSet] = Value
    End Set
End Property
Public Property [GBookEditTerm]() As Object
    Get
        [GBookEditTerm] = ASPX_System_SystemConfig.[GBookEditTerm]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[GBookEditTerm] = Value
    End Set
End Property
Public Property [MsgSet]() As Object
    Get
        [MsgSet] = ASPX_System_SystemConfig.[MsgSet]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MsgSet] = Value
    End Set
End Property
''' <summary>
''' Like [i], this forwards to ASPX_System_SystemConfig, so an assignment here replaces the helper's
''' value.
''' </summary>
Public Property [j]() As Object
    Get
        [j] = ASPX_System_SystemConfig.[j]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[j] = Value
    End Set
End Property
Public Property [MsgSubject]() As Object
    Get
        [MsgSubject] = ASPX_System_SystemConfig.[MsgSubject]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[MsgSubject] = Value
    End Set
End Property
Public Property [HTMLon]() As Object
    Get
        [HTMLon] = ASPX_System_SystemConfig.[HTMLon]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_SystemConfig.[HTMLon] = Value
    End Set
End Property

    ''' <summary>
    ''' Messaging goes only through ASPX_System_FunctionMessage, and the same ByRef pass-through
    ''' rule applies to its arguments.
    ''' </summary>
    Public Function MsgReplaceGlobal(ByRef strSubject, ByRef strUname)
        MsgReplaceGlobal = ASPX_System_FunctionMessage.MsgReplaceGlobal(strSubject, strUname)
    End Function
    Public Function ShopSendMsg(ByRef strToUname, ByRef strTitle, ByRef strSubject, ByRef intType, ByRef strFromName)
        ShopSendMsg = ASPX_System_FunctionMessage.ShopSendMsg(strToUname, strTitle, strSubject, intType, strFromName)
    End Function
    Public Function ShopSendEmail(ByRef strToEmail, ByRef strTitle, ByRef strSubject)
        ShopSendEmail = ASPX_System_FunctionMessage.ShopSendEmail(strToEmail, strTitle, strSubject)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this with the literal 7, the member name from the database and the
    ''' text built in temp. The last two are class fields passed ByRef, so the callee can reassign
    ''' them.
    ''' </summary>
    Public Function ShopSendAutoMsg(ByRef intMsgID, ByRef strToUname, ByRef strText)
        ShopSendAutoMsg = ASPX_System_FunctionMessage.ShopSendAutoMsg(intMsgID, strToUname, strText)
    End Function

''' <summary>
''' These values are held by ASPX_System_PayType. Writing one replaces that helper's value for this
''' page instance, and HtmlShop_InitIncludeFiles starts a fresh helper on the next call.
''' </summary>
Public Property [StrInKind]() As Object
    Get
        ' HtmlShop_Page_Init indexes this with the kind number when it builds the notice text, and
        ' it hands this to KindSelect, which calls UBound on it. The value must therefore be an
        ' array by then, and the option index posted back selects the entry.
        [StrInKind] = ASPX_System_PayType.[StrInKind]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_PayType.[StrInKind] = Value
    End Set
End Property
Public Property [StrOutKind]() As Object
    Get
        ' Used the same way as StrInKind, but for adjustments whose signed amount is not positive.
        ' The Out form always logs kind 1 and names the entry at index 1 from here.
        [StrOutKind] = ASPX_System_PayType.[StrOutKind]
    End Get
    Set(ByVal Value As Object)
        ASPX_System_PayType.[StrOutKind] = Value
    End Set
End Property

    ''' <summary>
    ''' Adjusts the account of the member userid per HtmlShop_Action: Score or Point adds to the
    ''' score or points (a negative amount takes off), In puts money into the deposit (of a kind of
    ''' StrInKind), Out pays it out, Reduce takes it off (of a kind of StrOutKind). No account may go
    ''' below 0. Each adjustment is written to the account log and told to the member as the
    ''' automatic message MsgSet(7) sets. Without an action it shows the account and the forms.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' All five locals are Object. k has two roles: it holds the column name while an
        ' adjustment is saved, and later the DataRow that the display reads.
        Dim cmd, k, amount, kind, remark
        ' Request(...) with no collection named searches the query string, form, cookies and
        ' server variables. The id therefore arrives from the link on a plain visit, and from the
        ' hidden field written by AdjustForm when a form is posted.
        userid = Request("userid")
        ' Anything IsNumeric rejects, including a missing value, becomes 0. A numeric string stays
        ' a string and is converted by each CLng below, which rounds half to even: "1.5" becomes 2
        ' and "2.5" also becomes 2. A numeric value outside the Long range makes CLng throw
        ' OverflowException.
        If Not IsNumeric(userid) Then userid = 0
        OpenConn()
        ' The id is sent as a command parameter. The row supplies the member name and the three
        ' balances that the check and the display use. The command goes through conn, so it needs
        ' the OpenConn call above.
        cmd = New MySqlConnector.MySqlCommand("SELECT username, Score, Point, Deposit FROM HtmlShop_User WHERE userid=@id", conn)
        cmd.Parameters.AddWithValue("@id", CLng(userid))
        ' The table is stored through the rs property, so it is held by ASPX_System_Conn rather
        ' than by a local variable.
        rs = New System.Data.DataTable()
        ' DataTable.Load reads the whole result into memory, so the balance check further down
        ' uses the values read here.
        rs.Load(cmd.ExecuteReader())
        ' No row means there is no member with that id. This includes the 0 substituted for a
        ' non-numeric id, unless a row with id 0 exists. The connection is closed before
        ' MessageError is called, and the later checks follow the same pattern.
        If rs.Rows.Count = 0 Then CloseConn() : MessageError("会员不存在。")
        ' The name comes from the database row, not from the request. It becomes the owner of the
        ' log entry, the recipient of the notice, and the heading and log link on the page.
        username = rs.Rows(0)("username")
        ' Read from the posted form only, so a link that carries HtmlShop_Action in its query
        ' string still just shows the page.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' All five sets of fields are read on every request. Each form built by AdjustForm posts
        ' only its own amount, kind and note fields, so the fields of the other actions are
        ' Nothing here, and only the set chosen below is used.
        ScoreAmount = Request.Form("ScoreAmount") : ScoreShow = Request.Form("ScoreShow")
        PointAmount = Request.Form("PointAmount") : PointShow = Request.Form("PointShow")
        InAmount = Request.Form("InAmount") : InKind = Request.Form("InKind") : InShow = Request.Form("InShow")
        OutAmount = Request.Form("OutAmount") : OutShow = Request.Form("OutShow")
        ReduceAmount = Request.Form("ReduceAmount") : ReduceKind = Request.Form("ReduceKind") : ReduceShow = Request.Form("ReduceShow")
        ' Each branch sets t, the column index used below (0 deposit, 1 score, 2 points), along
        ' with the amount, kind and note taken from that action's fields. A value matching none of
        ' the five cases leaves t unset.
        Select Case HtmlShop_Action
            ' Score and Point log kind 0 and accept signed amounts. The sign decides later whether
            ' the log counts the change as in or out, and which kind array names it.
            Case "Score" : t = 1 : amount = ScoreAmount : kind = 0 : remark = ScoreShow
            Case "Point" : t = 2 : amount = PointAmount : kind = 0 : remark = PointShow
            ' In takes its kind from the posted select, whose option values are the array indices
            ' written by KindSelect.
            Case "In" : t = 0 : amount = InAmount : kind = InKind : remark = InShow
            ' Out has no kind select on its form. It always logs kind 1 and is negated below.
            Case "Out" : t = 0 : amount = OutAmount : kind = 1 : remark = OutShow
            ' Reduce is negated below like Out, but its kind comes from the posted select built
            ' over StrOutKind.
            Case "Reduce" : t = 0 : amount = ReduceAmount : kind = ReduceKind : remark = ReduceShow
        End Select
        ' t is a class field, and a new page instance serves each request, so t is Nothing here
        ' unless a Case above matched. A plain visit or an unknown action therefore goes straight
        ' to the display below.
        If Not t Is Nothing Then
            ' OrElse stops at a non-numeric amount before CDec could throw. For the deposit
            ' actions (t = 0) the amount must also be positive, because the action itself supplies
            ' the sign: In with "0" or Out with "-5" is rejected. Score and Point accept any
            ' number, including negative values and zero.
            If Not IsNumeric(amount) OrElse (t = 0 And CDec(amount) <= 0) Then CloseConn() : MessageError("请填写正确的数量。")
            ' The amount becomes a signed Decimal. Out or Reduce with "50" gives -50, In with "50"
            ' gives 50, and Score with "-10" stays -10. IIf evaluates both of its arguments, and
            ' here both are constants.
            amount = CDec(amount) * IIf(HtmlShop_Action = "Out" Or HtmlShop_Action = "Reduce", -1, 1)
            ' t picks one of three fixed column names. The same index order is used for the labels
            ' in the notice text and is stored as mtype in the log. For example, t = 1 gives
            ' Score.
            k = Split("Deposit|Score|Point", "|")(t)
            ' The check adds the signed amount to the balance read at the top. Deposit 30 with
            ' Reduce 50 gives 30 + -50 = -20, which is rejected. Score 5 with -5 gives 0, which
            ' passes, so a balance can reach exactly 0.
            If rs.Rows(0)(k) + amount < 0 Then CloseConn() : MessageError("余额不足。")
            ' The column name is one of the three fixed names from the split above, and the values
            ' go in as parameters. Concatenating with the Object k yields Object, and CStr turns
            ' it into the String the constructor takes. With k = "Point" the text is UPDATE
            ' HtmlShop_User SET Point=Point+@n WHERE userid=@id, so the database adds to its
            ' stored value rather than writing a total computed here.
            cmd = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_User SET " & k & "=" & k & "+@n WHERE userid=@id"), conn)
            ' @n carries the signed amount, so a negative value lowers the column.
            cmd.Parameters.AddWithValue("@n", amount)
            ' The same CLng conversion of userid that selected the row at the top, so the update
            ' targets the row whose balance was just checked.
            cmd.Parameters.AddWithValue("@id", CLng(userid))
            cmd.ExecuteNonQuery()
            ' Every saved adjustment is logged in this one table, whichever column it changed.
            ' mtype records which balance changed by storing t.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_InOut (owner, mtype, InAmount, OutAmount, kind, remark) VALUES (@owner, @mtype, @in, @out, @kind, @remark)", conn)
            ' owner is the member name. The display page's log link passes the same name as its
            ' owner query value.
            cmd.Parameters.AddWithValue("@owner", username)
            cmd.Parameters.AddWithValue("@mtype", t)
            ' The signed amount is split across two columns. -50 gives in 0 and out 50, 20 gives
            ' in 20 and out 0, and a zero Score or Point change gives 0 in both.
            cmd.Parameters.AddWithValue("@in", IIf(amount > 0, amount, 0))
            cmd.Parameters.AddWithValue("@out", IIf(amount < 0, -amount, 0))
            ' For In and Reduce this is the posted option index. A missing field is Nothing, which
            ' CLng turns into 0, while a non-numeric value makes CLng throw InvalidCastException.
            cmd.Parameters.AddWithValue("@kind", CLng(kind))
            ' Concatenating with an empty string turns a missing note (Nothing) into an empty
            ' string, so the parameter is never Nothing.
            cmd.Parameters.AddWithValue("@remark", "" & remark)
            cmd.ExecuteNonQuery()
            ' The notice holds the label, sign and amount, the kind name in full-width brackets,
            ' then the note. The label uses the same index t as the column name. A "+" is added
            ' only for positive amounts, because a negative one already prints its minus. The kind
            ' name comes from StrInKind for positive amounts and from StrOutKind otherwise,
            ' indexed by the kind number. Out 50 with note "x" gives the deposit label, -50, the
            ' entry StrOutKind(1), then x. A negative or zero Score change names StrOutKind(0).
            temp = Split("预存款|积分|点数", "|")(t) & " " & IIf(amount > 0, "+", "") & amount & "（" & IIf(amount > 0, StrInKind, StrOutKind)(CLng(kind)) & "） " & remark
            ' The recipient is the member name read from the database, not from the request, so
            ' the notice goes to the account that was changed.
            ShopSendAutoMsg(7, username, temp)
            ' The connection is closed here because the redirect on the next line ends the
            ' request, so the CloseConn further down is not reached on this path.
            CloseConn()
            ' Sending the browser back to this page with the converted id makes it reload the
            ' account with a GET. The new balances are shown, and refreshing the page does not
            ' post the adjustment again.
            Response.Redirect("_System_SaveAdjustment.aspx?userid=" & CLng(userid))
        End If
        ' Reached only when no adjustment was saved. Everything the page needs is already in the
        ' loaded table, so the connection is not used while rendering.
        CloseConn()
        ' k now holds the member's DataRow, replacing its earlier role as a column name.
        k = rs.Rows(0)
        ' The name is HTML-encoded for the heading and URL-encoded for the log link, while the
        ' balances are written as they come from the row. The five forms follow the order of the
        ' Select Case. Score and Point pass an empty kind string and get no select. In and Reduce
        ' get a select over StrInKind and StrOutKind. Out gets none because its kind is fixed at
        ' 1.
        Response.Write("<html><head><meta charset=""utf-8""><title>调整账户</title></head><body><h3>调整账户：" & Server.HtmlEncode(username) & "</h3>" & _
            "<p>积分：" & k("Score") & " 点数：" & k("Point") & " 预存款：" & SP & k("Deposit") & " <a href=""_System_InOut.aspx?owner=" & Server.UrlEncode(username) & """>账户明细</a> <a href=""_System_UserOperational.aspx?userid=" & CLng(userid) & """>会员资料</a></p>" & _
            AdjustForm("Score", "积分增减（减少填负数）", "ScoreAmount", "", "ScoreShow") & AdjustForm("Point", "点数增减（减少填负数）", "PointAmount", "", "PointShow") & _
            AdjustForm("In", "预存款存入", "InAmount", KindSelect("InKind", StrInKind), "InShow") & AdjustForm("Out", "预存款提现", "OutAmount", "", "OutShow") & _
            AdjustForm("Reduce", "预存款扣除", "ReduceAmount", KindSelect("ReduceKind", StrOutKind), "ReduceShow") & "</body></html>")
    End Sub

    ''' <summary>
    ''' The form of one adjustment: its amount, its kind (strKind, a select or "") and its note.
    ''' </summary>
    Function AdjustForm(strAction, strTitle, strAmount, strKind, strShow)
        ' Each form posts back to this page with two hidden fields. HtmlShop_Action is read from
        ' the form in HtmlShop_Page_Init, and userid is found there through Request. strAmount and
        ' strShow must be the same field names HtmlShop_Page_Init reads for that action:
        ' AdjustForm("Out", ..., "OutAmount", "", "OutShow") posts OutAmount and OutShow. strKind
        ' is inserted as raw HTML, so it must be a complete select element or an empty string.
        AdjustForm = "<form method=""post"" action=""_System_SaveAdjustment.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""" & strAction & """><input type=""hidden"" name=""userid"" value=""" & CLng(userid) & """>" & _
            strTitle & " <input name=""" & strAmount & """ size=""8""> " & strKind & " 说明 <input name=""" & strShow & """> <input type=""submit"" value=""确定""></form>"
    End Function

    ''' <summary>
    ''' Builds a select whose option values are the array indices from 0 to UBound and whose texts
    ''' are the array entries. The number posted back is the index later passed through CLng(kind)
    ''' to pick the same name for the notice. For an array of three names the values are 0, 1 and 2.
    ''' </summary>
    Function KindSelect(strName, arrKind)
        Dim k
        KindSelect = "<select name=""" & strName & """>"
        ' An empty array has UBound -1, so the loop does not run and the select has no options.
        ' Nothing or a non-array value makes UBound throw.
        For k = 0 To UBound(arrKind)
            ' The entry text is written as it is, without HTML encoding.
            KindSelect = KindSelect & "<option value=""" & k & """>" & arrKind(k) & "</option>"
        Next
        KindSelect = KindSelect & "</select>"
    End Function
End Class
