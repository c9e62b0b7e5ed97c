Option Strict Off
Option Explicit On
Imports System.Web.UI.Page
Imports System.Web.UI.Control
Imports MSXML2
Imports System.Web.HttpApplication
Imports System.Web
Imports System.IO
Partial Public Class _System_ChargeCard
    Inherits Page
''' <summary>
''' Page for managing prepaid top-up cards. All shop state sits in the two helper objects, and this
''' class exposes it by forwarding members. Its own fields below are untyped Object values used
''' late-bound, since Option Strict is Off.
''' </summary>
Public HtmlShop_Host_Class_Object,HtmlShop_Action
''' <summary>
''' These page-wide fields, loop counters included, keep their values between calls within one
''' request. ASP.NET Web Forms builds a new page instance per request, so nothing here carries over
''' to the next request.
''' </summary>
Public cid,tPWD,KeyID,state,OPstate,oby,OPoby,searchkey
''' <summary>
''' ChargeNo holds the number of the card being inserted and keeps the last one after a batch.
''' ChargePass holds the whole array of passwords split from one GetStrRandNum result, indexed from
''' 0.
''' </summary>
Public OPsearch,FenGe,ChargeNo,ChargePass,ChargeInfo,ChargeState
''' <summary>
''' Within HtmlShop_Page_Init, i carries the posted card count as text and j the 1-based position in
''' the batch. t is the number of rows matching the current filter. temp is the status line printed
''' above the list, and it is empty when no action ran.
''' </summary>
Public ChargeType,ChargeMoney,InDate,i,grade,temp,Key,j,t
''' <summary>
''' rsCard is the DataTable holding the current page of cards. It is filled before the connection is
''' closed, so its rows stay readable while the HTML is written.
''' </summary>
Public rsCard,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode,expression
''' <summary>
''' Each page instance owns its own helper instances. They are created in HtmlShop_InitIncludeFiles
''' and cleared in HtmlShop_UnloadIncludeFiles.
''' </summary>
Public ASPX_System_Conn as _System_Conn
Public ASPX_System_CheckAdmin as _System_CheckAdmin
''' <summary>
''' Each call builds fresh helper instances and drops any earlier ones without unloading them.
''' Calling it again replaces the connection and settings state that the page properties forward to.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
ASPX_System_Conn=New _System_Conn
' The host is assigned before the helper's own HtmlShop_InitIncludeFiles, so that init already
' sees the page it belongs to. The same order is kept for the admin-check helper below.
ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_Conn.HtmlShop_InitIncludeFiles()
ASPX_System_CheckAdmin=New _System_CheckAdmin
ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Call this only after HtmlShop_InitIncludeFiles. It unloads each helper and then clears the
''' field. A second call, or a call before init, dereferences Nothing and throws
''' NullReferenceException. After it returns, every forwarding property and function on this page
''' throws the same way.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
ASPX_System_Conn = Nothing
' If the connection helper's unload throws, execution stops before this line and the admin-check
' helper keeps its reference.
ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
ASPX_System_CheckAdmin = Nothing
End Sub

    ''' <summary>
    ''' Page_Load never calls HtmlShop_UnloadIncludeFiles, so both helpers stay referenced by the
    ''' page until the instance is discarded at the end of the request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The host must be stored before the helpers are built, because HtmlShop_InitIncludeFiles
        ' copies HtmlShop_Host_Class_Object into each helper. Swapping these two lines would hand
        ' the helpers Nothing as their host.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Page init runs last because nearly every member of this page forwards to
        ' ASPX_System_Conn or ASPX_System_CheckAdmin. Before HtmlShop_InitIncludeFiles those
        ' fields are Nothing, and any access throws NullReferenceException.
        HtmlShop_Page_Init()
    End Sub
''' <summary>
''' Shared and read-only, so these two can be read without a page instance and never touch the
''' helpers.
''' </summary>
Public Shared ReadOnly Property [ElreLorWebCode0]() As [Object]
Get
    Return ""
End Get
End Property
Public Shared ReadOnly Property [ElreLorWebCode1]() As [Object]
Get
    Return ""
End Get
End Property
''' <summary>
''' Connection properties have no storage of their own. Both get and set go straight to
''' ASPX_System_Conn, so the page and the helper always see one value. The CType to Object is a
''' no-op; with Option Strict Off, callers use the result late-bound.
''' </summary>
Public Property [conn]() As [Object]
Get
    ' HtmlShop_Page_Init hands this value to every MySqlCommand it builds, so after OpenConn it
    ' has to be a MySqlConnector connection for those commands to run.
    Return CType(ASPX_System_Conn.[conn],Object)
End Get
Set(ByVal Value As [Object])
    ' The page keeps no copy, so every later read through conn, including the commands built in
    ' HtmlShop_Page_Init, sees the object assigned here.
    ASPX_System_Conn.[conn] = CType(Value,System.Object)
End Set
End Property
Public Property [connstr]() As [Object]
Get
    Return CType(ASPX_System_Conn.[connstr],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[connstr] = CType(Value,System.Object)
End Set
End Property
Public Property [db]() As [Object]
Get
    Return CType(ASPX_System_Conn.[db],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[db] = CType(Value,System.Object)
End Set
End Property
Public Property [rs]() As [Object]
Get
    Return CType(ASPX_System_Conn.[rs],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[rs] = CType(Value,System.Object)
End Set
End Property
Public Property [rs1]() As [Object]
Get
    Return CType(ASPX_System_Conn.[rs1],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[rs1] = CType(Value,System.Object)
End Set
End Property
Public Property [rs2]() As [Object]
Get
    Return CType(ASPX_System_Conn.[rs2],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[rs2] = CType(Value,System.Object)
End Set
End Property
Public Property [sql]() As [Object]
Get
    Return CType(ASPX_System_Conn.[sql],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[sql] = CType(Value,System.Object)
End Set
End Property
Public Property [g_Key]() As [Object]
Get
    Return CType(ASPX_System_Conn.[g_Key],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[g_Key] = CType(Value,System.Object)
End Set
End Property
Public Property [ProPrice]() As [Object]
Get
    Return CType(ASPX_System_Conn.[ProPrice],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.[ProPrice] = CType(Value,System.Object)
End Set
End Property
''' <summary>
''' From here on the settings live one level deeper, in ASPX_System_Function.ASPX_System_Const under
''' the connection helper. Reading or writing them depends on that chain having been set up by the
''' connection helper's init. A setter here changes the value the helper itself reads afterwards,
''' not a page-local copy.
''' </summary>
Public Property [IsSqlDataBase]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[IsSqlDataBase] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_FSOname]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_FSOname] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_SQLserver]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLserver] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_SQLdatabase]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLdatabase] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_SQLusername]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLusername] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_SQLpassword]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_SQLpassword] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_ShopDatabase]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_ShopDatabase] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_ElreLorWebKey]() As [Object]
Get
    ' The page-side name and the settings field differ. DEF_ElreLorWebKey reads and writes the
    ' field DEF_QShopWebKey, so a search for the page name inside the settings object will not
    ' lead here.
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_QShopWebKey] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_KeyID]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DEF_KeyID] = CType(Value,System.Object)
End Set
End Property
Public Property [EnableSiteManageCode]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[EnableSiteManageCode] = CType(Value,System.Object)
End Set
End Property
Public Property [SiteManageCode]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SiteManageCode] = CType(Value,System.Object)
End Set
End Property
Public Property [weburl]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[weburl] = CType(Value,System.Object)
End Set
End Property
Public Property [HomePage]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HomePage] = CType(Value,System.Object)
End Set
End Property
Public Property [HTMLname]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HTMLname] = CType(Value,System.Object)
End Set
End Property
Public Property [TemplateON]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[TemplateON] = CType(Value,System.Object)
End Set
End Property
''' <summary>
''' Unlike the scalar settings, GradeName, PriceName and Magazine hold arrays. The getter hands back
''' the stored value without a cast. The setter casts to an Object array, so assigning a plain
''' value, or an array of a value type such as Integer, raises InvalidCastException. Nothing is
''' accepted.
''' </summary>
Public Property [GradeName]() As [Object]
Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName]
End Get
Set(ByVal Value As [Object])
    ' Example: New Object() {"a","b"} is accepted. New String() {"a","b"} also converts, because a
    ' String array can be viewed as an Object array. New Integer() {1,2} throws, because
    ' value-type arrays cannot.
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[GradeName] = CType(Value,[Object]())
End Set
End Property
Public Property [PriceName]() As [Object]
Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName]
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceName] = CType(Value,[Object]())
End Set
End Property
Public Property [Magazine]() As [Object]
Get
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine]
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Magazine] = CType(Value,[Object]())
End Set
End Property
Public Property [Discount0]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[Discount0] = CType(Value,System.Object)
End Set
End Property
Public Property [PriceNo0]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceNo0] = CType(Value,System.Object)
End Set
End Property
Public Property [PriceShow0]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PriceShow0] = CType(Value,System.Object)
End Set
End Property
Public Property [SP]() As [Object]
Get
    ' HtmlShop_Page_Init prints this value directly in front of each card's face value in the
    ' list, with no separator, so it appears exactly as stored.
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[SP] = CType(Value,System.Object)
End Set
End Property
Public Property [epaymin]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epaymin] = CType(Value,System.Object)
End Set
End Property
Public Property [DepositOutMin]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[DepositOutMin] = CType(Value,System.Object)
End Set
End Property
''' <summary>
''' Payment settings are forwarded like the others. A write here replaces the value held in the
''' settings object for every later reader through the connection helper.
''' </summary>
Public Property [epay_key]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_key] = CType(Value,System.Object)
End Set
End Property
Public Property [epay_v_mid]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[epay_v_mid] = CType(Value,System.Object)
End Set
End Property
Public Property [alipay_key]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_key] = CType(Value,System.Object)
End Set
End Property
Public Property [alipay_email]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_email] = CType(Value,System.Object)
End Set
End Property
Public Property [alipay_yck]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_yck] = CType(Value,System.Object)
End Set
End Property
Public Property [alipay_partner]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[alipay_partner] = CType(Value,System.Object)
End Set
End Property
Public Property [HDFKcity]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcity] = CType(Value,System.Object)
End Set
End Property
Public Property [HDFKcityAll]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[HDFKcityAll] = CType(Value,System.Object)
End Set
End Property
Public Property [lookpage]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[lookpage] = CType(Value,System.Object)
End Set
End Property
Public Property [looknewspage]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[looknewspage] = CType(Value,System.Object)
End Set
End Property
Public Property [PnoNews]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[PnoNews] = CType(Value,System.Object)
End Set
End Property
Public Property [ClassSeoFolder]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoFolder] = CType(Value,System.Object)
End Set
End Property
Public Property [ProductFolder]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ProductFolder] = CType(Value,System.Object)
End Set
End Property
Public Property [NewFolder]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewFolder] = CType(Value,System.Object)
End Set
End Property
Public Property [OtherHtmlName]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherHtmlName] = CType(Value,System.Object)
End Set
End Property
Public Property [NewProHtmlName]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[NewProHtmlName] = CType(Value,System.Object)
End Set
End Property
Public Property [ClassSeoISPY]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoISPY] = CType(Value,System.Object)
End Set
End Property
Public Property [ClassSeoOK]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[ClassSeoOK] = CType(Value,System.Object)
End Set
End Property
Public Property [LookPic]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPic] = CType(Value,System.Object)
End Set
End Property
Public Property [LookPicture]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[LookPicture] = CType(Value,System.Object)
End Set
End Property
Public Property [OtherPicw]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPicw] = CType(Value,System.Object)
End Set
End Property
Public Property [OtherPich]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.[OtherPich] = CType(Value,System.Object)
End Set
End Property
''' <summary>
''' Cookie and session names come from ASPX_System_SetCookies, which also hangs off the connection
''' helper, not the admin-check helper. Changing one through this page changes it for every caller
''' of that helper instance.
''' </summary>
Public Property [MyHost]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[MyHost],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[MyHost] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_shopCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_CartCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CartCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_shopsession]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_shopsession] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_CommendCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_CommendCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_HitCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_HitCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_POPerCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_POPerCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_BrowseCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_BrowseCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [servName]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[servName],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[servName] = CType(Value,System.Object)
End Set
End Property
Public Property [Csbefore]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[Csbefore] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_AdminCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_AdminCookies] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_Adminsession]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminsession] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_Adminrank]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_Adminrank] = CType(Value,System.Object)
End Set
End Property
Public Property [DEF_tempCookies]() As [Object]
Get
    Return CType(ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies],Object)
End Get
Set(ByVal Value As [Object])
    ASPX_System_Conn.ASPX_System_SetCookies.[DEF_tempCookies] = CType(Value,System.Object)
End Set
End Property
''' <summary>
''' OpenConn and CloseConn act on the helper's connection. The conn, rs, rs1, rs2 and sql properties
''' above reflect whatever state those calls leave in the helper.
''' </summary>
Public Sub [OpenConn]()
    ' HtmlShop_Page_Init calls this once, before the Add or Del branch. The insert, delete, count
    ' and page queries therefore all run on the one connection that the conn property returns.
    Call ASPX_System_Conn.OpenConn()
End Sub
Public Sub [CloseConn]()
    ' In HtmlShop_Page_Init this runs on the normal path right after the page of rows is loaded,
    ' and also just before each MessageError call in the Add branch's validation.
    Call ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' Forwards to the function helper with no arguments and returns its result unchanged.
''' </summary>
Public Function [CheckSytavexHtmlShop]() As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop(),Object)
End Function
''' <summary>
''' The wrapper parameters are ByRef and are passed straight through ByRef. If a helper reassigns a
''' parameter, the caller's variable changes too. When a caller passes a property, VB passes a
''' temporary and writes it back to the property afterwards. When a caller passes an expression, the
''' change is lost.
''' </summary>
Public Function [Checkfile](ByRef [Filepath] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath),Object)
End Function
Public Function [ReadText](ByRef [Fileurl] As [Object],ByRef [Charset] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset),Object)
End Function
Public Function [getEnglish](ByRef [HtmlShop_Str] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str),Object)
End Function
Public Function [pinyin](ByRef [chinese] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.pinyin(chinese),Object)
End Function
Public Function [ReplaceConstChar](ByRef [strChar] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar),Object)
End Function
Public Function [getFileContents](ByRef [strIncludeFile] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile),Object)
End Function
Public Function [setFileContents](ByRef [strIncludeFile] As [Object],ByRef [text] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text),Object)
End Function
Public Function [opFileExist](ByRef [strFilePathName] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName),Object)
End Function
Public Function [opPathExist](ByRef [strFilePath] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath),Object)
End Function
Public Function [CreateTxtFile](ByRef [strFilePathName] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName),Object)
End Function
Public Function [CreateDIR](ByRef [LocalPath] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath),Object)
End Function
Public Function [getHTTPPage](ByRef [Path] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path),Object)
End Function
Public Function [GetBody](ByRef [url] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.GetBody(url),Object)
End Function
Public Function [BytesToBstr](ByRef [body] As [Object],ByRef [Cset] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset),Object)
End Function
Public Function [URLtoHTML](ByRef [strPageURL] As [Object],ByRef [strTargetPathFile] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile),Object)
End Function
''' <summary>
''' There are two paging helpers with different argument lists. ShowPageNav takes the page count,
''' page, page size, total and link. ShowPageNav1 takes the total, page size, current page and link.
''' Pick the one whose argument order matches what the caller holds.
''' </summary>
Public Function [ShowPageNav](ByRef [pages] As [Object],ByRef [page] As [Object],ByRef [pno] As [Object],ByRef [total] As [Object],ByRef [strlink] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink),Object)
End Function
Public Function [ShowPageNav1](ByRef [intTotalNum] As [Object],ByRef [intPerPageNum] As [Object],ByRef [intCurrentPage] As [Object],ByRef [strLink] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink),Object)
End Function
Public Function [SelectProClass](ByRef [strSname] As [Object],ByRef [intSelectedID] As [Object],ByRef [strDispID0] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0),Object)
End Function
Public Function [BatchSelectProClass](ByRef [strSname] As [Object],ByRef [intSelectedID] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID),Object)
End Function
Public Function [UpdateClassProNum]() As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum(),Object)
End Function
Public Function [ShowActionMsg](ByRef [strMsgTitle] As [Object],ByRef [strMsg] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg),Object)
End Function
Public Function [AutoConfirm](ByRef [intDays] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays),Object)
End Function
''' <summary>
''' All six arguments pass through unchanged and are used in the order given, so they must be
''' supplied in exactly this order.
''' </summary>
Public Function [ShowPage](ByRef [sfilename] As [Object],ByRef [totalnumber] As [Object],ByRef [MaxPerPage] As [Object],ByRef [ShowTotal] As [Object],ByRef [ShowAllPages] As [Object],ByRef [strUnit] As [Object]) As [Object]
    ' HtmlShop_Page_Init calls it with the page file name, the filtered total t and the page size
    ' 20. It passes the strings "1" and "1" for the two show flags, plus the unit text, and writes
    ' the returned value after the card table.
    Return CType(ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit),Object)
End Function
Public Function [JoinChar](ByRef [strUrl] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl),Object)
End Function
Public Function [Savefile](ByRef [File_Body] As [Object],ByRef [File_Name] As [Object],ByRef [Cset] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset),Object)
End Function
Public Function [MessageError](ByRef [ErrorContent] As [Object]) As [Object]
    ' MessageError receives only the message text; the Add branch closes the connection itself
    ' before calling it.
    Return CType(ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent),Object)
End Function
''' <summary>
''' SafeRequest, FormatSQL and the encoding and date helpers below route one level further, to
''' ASPX_System_FunctionGlobal under the function helper. Their behaviour is entirely that object's.
''' </summary>
Public Function [SafeRequest](ByRef [ParaName] As [Object],ByRef [ParaType] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType),Object)
End Function
Public Function [FormatSQL](ByRef [strChar] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar),Object)
End Function
Public Function [disHTMLEncode2](ByRef [fString] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString),Object)
End Function
Public Function [HTMLEncode2](ByRef [fString] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString),Object)
End Function
Public Function [dvHTMLEncode](ByRef [fString] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString),Object)
End Function
Public Function [strGetTime](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate),Object)
End Function
Public Function [strGetDate](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate),Object)
End Function
Public Function [GetDateNum](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate),Object)
End Function
Public Function [strGetTimeM](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate),Object)
End Function
Public Function [strGetYM](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate),Object)
End Function
Public Function [strGetTimeHN](ByRef [dDate] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate),Object)
End Function
Public Function [strGetTimeDHMS](ByRef [intTimeS] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS),Object)
End Function
Public Function [GetRandNum](ByRef [intNum] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum),Object)
End Function
Public Function [GetStrRandNum](ByRef [intTotal] As [Object],ByRef [intNum] As [Object]) As [Object]
    ' HtmlShop_Page_Init calls this as GetStrRandNum(8, count) and splits the result on commas. It
    ' then reads entries 0 to count − 1, so a result with fewer comma-separated parts raises
    ' IndexOutOfRangeException in the insert loop.
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum),Object)
End Function
Public Function [CreateSerial]() As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial(),Object)
End Function
Public Function [EnSunCode](ByRef [strCryptThis] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis),Object)
End Function
Public Function [DeSytavexKeyCode](ByRef [strEncrypted] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted),Object)
End Function
Public Function [gotTopic](ByRef [HtmlShop_Str] As [Object],ByRef [strlen] As [Object],ByRef [strend] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend),Object)
End Function
Public Function [GetTabField](ByRef [TabName] As [Object],ByRef [StrLimit] As [Object],ByRef [FieldName] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName),Object)
End Function
Public Function [GetAllSortID](ByRef [intClassID] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID),Object)
End Function
Public Function [ReplaceGLable](ByRef [strCode] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode),Object)
End Function
Public Function [GetGlobalSub](ByRef [intNum] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum),Object)
End Function
Public Function [GetRealURL](ByRef [strURL] As [Object],ByRef [strWebPath] As [Object],ByRef [intID] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID),Object)
End Function
Public Function [SeoGetRealURL](ByRef [strURL] As [Object],ByRef [strWebPath] As [Object],ByRef [intID] As [Object],ByRef [ClassSeo] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo),Object)
End Function
Public Function [AbsoluteURL](ByRef [strURL] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL),Object)
End Function
Public Function [GetStr1D](ByRef [strGX] As [Object],ByRef [str1D] As [Object],ByRef [intX] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX),Object)
End Function
Public Function [GetStr2D](ByRef [strGX] As [Object],ByRef [strGY] As [Object],ByRef [str2D] As [Object],ByRef [intX] As [Object],ByRef [intY] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY),Object)
End Function
''' <summary>
''' GetAuctionRec is the only member forwarded to ASPX_System_FunctionSystem.
''' </summary>
Public Function [GetAuctionRec](ByRef [intAid] As [Object],ByRef [intNum] As [Object]) As [Object]
    Return CType(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum),Object)
End Function
''' <summary>
''' ReplaceBadChar is the only member that forwards to ASPX_System_CheckAdmin rather than
''' ASPX_System_Conn. Using it needs that helper initialised as well.
''' </summary>
Public Function [ReplaceBadChar](ByRef [strChar] As [Object]) As [Object]
    Return CType(ASPX_System_CheckAdmin.ReplaceBadChar(strChar),Object)
End Function
''' <summary>
''' The recharge cards. HtmlShop_Action Add makes a batch of Num cards worth ChargeMoney each,
''' numbered KeyID, the time and their place in the batch, with random 8-character passwords; Del
''' deletes the selected cards (cid). The list is filtered by state and a key in the number
''' (searchkey), 20 to a page.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' These locals are untyped Objects. cmd is reused, so the count query's @key and @state
    ' parameters are still attached when the page query runs.
    Dim cmd, where, row, page, pmcount
    ' A GET request, including every paging or filter link, carries no form fields.
    ' HtmlShop_Action is then empty and only the list is produced.
    HtmlShop_Action = Request.Form("HtmlShop_Action")
    ' temp is reset first, so the status line appears only when the Add or Del branch below sets
    ' it.
    temp = ""
    OpenConn()
    If HtmlShop_Action = "Add" Then
        ' i stays as the posted text here. It is checked with IsNumeric and converted with CLng at
        ' each use, never stored as a number.
        i = Request.Form("Num")
        ChargeMoney = Request.Form("ChargeMoney")
        KeyID = Trim(Request.Form("KeyID"))
        ' IsNumeric accepts forms such as " 5" or "1e2", while an empty or missing field fails.
        ' CloseConn runs before MessageError so the connection opened above is released first.
        If Not IsNumeric(i) Or Not IsNumeric(ChargeMoney) Then CloseConn() : MessageError("请填写张数和面值。")
        ' CLng rounds, with halves going to the even integer: "0.4" becomes 0 and is rejected,
        ' "2.5" becomes 2, and "1e2" becomes 100. The face value must be strictly positive once
        ' converted to Decimal.
        If CLng(i) < 1 Or CDec(ChargeMoney) <= 0 Then CloseConn() : MessageError("张数和面值须大于0。")
        ' All passwords come from one GetStrRandNum call that returns CLng(i) comma-separated
        ' parts. The loop below takes one part per card by position.
        ChargePass = Split(GetStrRandNum(8, CLng(i)), ",")
        ' Taken once, so every card in the batch shares the same timestamp inside its number and
        ' the same InDate column value.
        InDate = Now()
        For j = 1 To CLng(i)
            ' The number is the trimmed prefix, then the 14-digit timestamp, then the position
            ' padded to four digits. With prefix "A", the seventh card is "A", the timestamp, then
            ' "0007". Positions from 10000 up print with five digits, since "0000" only sets a
            ' minimum width.
            ChargeNo = KeyID & Format(InDate, "yyyyMMddHHmmss") & Format(j, "0000")
            ' A new parameterised command per card keeps the number, password and value out of the
            ' SQL text. Each pass inserts exactly one row.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_ChargeCard (ChargeNo, ChargePass, ChargeMoney, InDate) VALUES (@no, @pass, @money, @date)", conn)
            cmd.Parameters.AddWithValue("@no", ChargeNo)
            ' j runs from 1, while the split array starts at 0, hence j - 1.
            cmd.Parameters.AddWithValue("@pass", ChargePass(j - 1))
            ' Converted again from the validated text, so the stored value is a Decimal rather
            ' than the posted string.
            cmd.Parameters.AddWithValue("@money", CDec(ChargeMoney))
            cmd.Parameters.AddWithValue("@date", InDate)
            ' Each insert runs immediately and on its own. If one throws, the loop stops and the
            ' cards inserted before it remain in the table.
            cmd.ExecuteNonQuery()
        Next
        ' The count reported is CLng(i), the same rounded number the loop used.
        temp = "已生成 " & CLng(i) & " 张充值卡。"
    ElseIf HtmlShop_Action = "Del" Then
        ' Several ticked checkboxes named cid arrive as one comma-joined string such as "3,5,9".
        ' Spaces are stripped so each item matches FIND_IN_SET exactly, and a missing field
        ' becomes "" through the & "".
        cid = Replace(Request.Form("cid") & "", " ", "")
        ' FIND_IN_SET tests each row's cid against the comma list passed as a single parameter, so
        ' a whole selection is deleted by one statement. An empty list matches no row.
        cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_ChargeCard WHERE FIND_IN_SET(cid, @ids)", conn)
        cmd.Parameters.AddWithValue("@ids", cid)
        ' ExecuteNonQuery returns the number of rows actually deleted, which is what the message
        ' reports. Ids that no longer exist add nothing to it.
        temp = "已删除 " & cmd.ExecuteNonQuery() & " 张充值卡。"
    End If

    state = Request.QueryString("state")
    ' Any value other than "0" or "1", including a missing one, becomes "" and means no state
    ' filter.
    If state <> "0" And state <> "1" Then state = ""
    ' A missing key trims to "". The LIKE pattern below then becomes "%%", which matches every row
    ' that has a card number.
    searchkey = Trim(Request.QueryString("searchkey"))
    ' The same WHERE text feeds both the count and the page query, so the total given to ShowPage
    ' matches the rows being paged. The state clause is added only when a filter is set.
    where = " WHERE ChargeNo LIKE @key" & IIf(state <> "", " AND state=@state", "")
    cmd = New MySqlConnector.MySqlCommand(CStr("SELECT COUNT(*) FROM HtmlShop_ChargeCard" & where), conn)
    ' The key is wrapped in % on both sides, so it matches anywhere in the card number. A % or _
    ' typed into the key acts as a LIKE wildcard.
    cmd.Parameters.AddWithValue("@key", "%" & searchkey & "%")
    ' @state is attached even when the WHERE text has no state clause; the SQL refers to it only
    ' when a filter is set.
    cmd.Parameters.AddWithValue("@state", state)
    ' t is the filtered total across all pages, which ShowPage later turns into page links.
    t = CLng(cmd.ExecuteScalar())
    ' This one value sets both the LIMIT size below and the page size passed to ShowPage, so the
    ' two stay in step.
    pmcount = 20
    page = Request.QueryString("page")
    ' page stays a String when numeric. The comparison and arithmetic below convert it late-bound
    ' under Option Strict Off.
    If Not IsNumeric(page) Then page = 1
    ' Zero or negative pages become 1. For page "3", skip is (3 − 1) × 20 = 40 and take is 20,
    ' giving the 41st to 60th rows in descending cid order. A page past the last one yields an
    ' empty table.
    If page < 1 Then page = 1
    ' Reusing cmd keeps @key and @state from the count query. The new text ends with the two
    ' paging placeholders added next.
    cmd.CommandText = "SELECT cid, ChargeNo, ChargePass, ChargeMoney, state, InDate FROM HtmlShop_ChargeCard" & where & " ORDER BY cid DESC LIMIT @skip, @take"
    cmd.Parameters.AddWithValue("@skip", (page - 1) * pmcount)
    cmd.Parameters.AddWithValue("@take", pmcount)
    rsCard = New System.Data.DataTable()
    ' Load reads the entire reader into the table, which is why CloseConn can follow at once while
    ' the rows are still used for output.
    rsCard.Load(cmd.ExecuteReader())
    CloseConn()
    ' Builds the three state options and marks the current filter as selected, so the dropdown
    ' shows the filter in effect after a search.
    OPstate = "<option value="""">全部</option><option value=""0""" & IIf(state = "0", " selected", "") & ">未使用</option><option value=""1""" & IIf(state = "1", " selected", "") & ">已使用</option>"
    ' The delete form posts back to the current query string, so after a deletion the same state,
    ' key and page are shown again. searchkey is HTML-encoded because it is echoed into an
    ' attribute value.
    Response.Write("<html><head><meta charset=""utf-8""><title>充值卡管理</title></head><body><h3>充值卡管理</h3>" & IIf(temp <> "", "<p class=""msg"">" & temp & "</p>", "") & _
        "<form method=""get"" action=""__System_ChargeCard.aspx"">状态 <select name=""state"">" & OPstate & "</select> 卡号 <input name=""searchkey"" value=""" & Server.HtmlEncode(searchkey) & """> <input type=""submit"" value=""查询""></form>" & _
        "<form method=""post"" action=""" & Server.HtmlEncode("__System_ChargeCard.aspx?" & Request.QueryString.ToString()) & """><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><table border=""1"">" & _
        "<tr><th>选择</th><th>卡号</th><th>密码</th><th>面值</th><th>状态</th><th>生成时间</th></tr>")
    ' row is untyped, so row("cid") and the other field reads are late-bound DataRow indexer
    ' calls.
    For Each row In rsCard.Rows
        ' The cid written into each checkbox is what comes back in the cid form field read by the
        ' Del branch. A state of 1 shows as used; any other value, including 0, shows as unused.
        Response.Write("<tr><td><input type=""checkbox"" name=""cid"" value=""" & row("cid") & """></td><td>" & Server.HtmlEncode(row("ChargeNo")) & "</td><td>" & Server.HtmlEncode(row("ChargePass")) & "</td><td>" & SP & row("ChargeMoney") & "</td>" & _
            "<td>" & IIf(row("state") = 1, "已使用", "未使用") & "</td><td>" & row("InDate").ToString() & "</td></tr>")
    Next
    ' The add form posts to the bare page address with no query string, so after a batch is made
    ' the list shows unfiltered at page 1.
    Response.Write("</table><p><input type=""submit"" value=""删除选中的充值卡""></p></form>" & ShowPage("__System_ChargeCard.aspx", t, pmcount, "1", "1", "张充值卡") & _
        "<h4>生成充值卡</h4><form method=""post"" action=""__System_ChargeCard.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Add"">" & _
        "张数 <input name=""Num"" size=""4"" value=""10""> 面值 <input name=""ChargeMoney"" size=""6""> 卡号前缀 <input name=""KeyID"" size=""6""> <input type=""submit"" value=""生成""></form></body></html>")
End Sub
End Class
