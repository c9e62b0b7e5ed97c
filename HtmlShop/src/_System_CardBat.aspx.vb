Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Web.UI

Partial Public Class _System_CardBat
    Inherits System.Web.UI.Page

''' <summary>
''' Set to the page itself in Page_Load and copied into each helper by HtmlShop_InitIncludeFiles. If
''' it is not set before that call, each helper receives Nothing.
''' </summary>
Public HtmlShop_Host_Class_Object as Object
''' <summary>
''' Read from the posted form at the start of HtmlShop_Page_Init. Only the exact values Add and Del
''' change any data; any other value, or none, just lists the cards.
''' </summary>
Public HtmlShop_Action As Object
''' <summary>
''' Fields declared without a type are Object. ASP.NET creates a new page instance for each request,
''' so these start as Nothing on every request until the page's processing assigns them.
''' </summary>
Public pid
Public pname
Public cid
Public tPWD
Public KeyID
Public OPpid
''' <summary>
''' After HtmlShop_Page_Init normalises it, this holds the string 0, the string 1, or an empty
''' string meaning all states. The SQL filter, its bound parameter and the state dropdown all read
''' this one value.
''' </summary>
Public state
Public OPstate
Public addProID
''' <summary>
''' Reduced to exactly CardNo or cid DESC before use, because it is joined into the ORDER BY text
''' rather than bound as a parameter.
''' </summary>
Public oby
Public OPoby
''' <summary>
''' The trimmed query value, matched anywhere inside the card number or password. An empty value
''' gives the pattern %%, which does not narrow the list.
''' </summary>
Public searchkey
Public OPsearch
''' <summary>
''' For each line of the Add text, CardNo is the text before the first separator and CardPass is the
''' text after it, both trimmed.
''' </summary>
Public CardNo
Public ProID
''' <summary>
''' The separator posted with the Add form, used as given without trimming. Only its first
''' occurrence on a line splits the number from the password.
''' </summary>
Public FenGe
Public CardInfo
Public CardState
Public CardType
Public CardPass
''' <summary>
''' Holds the array from splitting one card line, which has at most two elements because the split
''' limit is 2.
''' </summary>
Public Key
''' <summary>
''' The total number of cards matching the current filter, counted before paging and passed to
''' ShowPage so the paging links cover all matching cards.
''' </summary>
Public i
Public grade
''' <summary>
''' The result message. It stays empty unless Add or Del ran. When it is not empty, it triggers the
''' stock recount and is printed as a paragraph above the filter form.
''' </summary>
Public temp
''' <summary>
''' Counts inserted cards during Add. It increases only after ExecuteNonQuery returns, so if an
''' insert throws, it still holds the number of lines already inserted.
''' </summary>
Public j
''' <summary>
''' The current line of the posted card text in the Add loop.
''' </summary>
Public t
''' <summary>
''' All card products (Kind=1), highest id first. It is loaded once per request and feeds both
''' product dropdowns.
''' </summary>
Public rsCard

''' <summary>
''' Typed Object like the fields above. They also start as Nothing on every request.
''' </summary>
Public SytavexShopXML
public AdminUserName
public AdminLoginCount
public AdminUserFlag
public AdminLoginCode

''' <summary>
''' Shared, so it can be read without a page instance and before the helpers exist. Every read
''' returns the same constant, and there is no setter.
''' </summary>
Public Shared ReadOnly Property QShopWebCode0 As Object
    Get
        QShopWebCode0 = ""
    End Get
End Property
''' <summary>
''' Same rule as QShopWebCode0: shared, with no setter, and the same constant returned on every
''' read.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1 As Object
    Get
        QShopWebCode1 = ""
    End Get
End Property

''' <summary>
''' Holds the database and settings helper. It is Nothing until HtmlShop_InitIncludeFiles runs and
''' again after HtmlShop_UnloadIncludeFiles. Outside that window every property and function below
''' that goes through it throws NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' The properties from here on store nothing of their own. Each get reads the helper's member and
''' each set writes to it, so a value assigned through the page is the one the helper holds, and a
''' value the helper changes is the one the page reads next.
''' </summary>
Public Property conn As Object
    Get
        ' Reads the helper's connection on every access and keeps no copy. If the helper's conn is
        ' replaced, the page sees the new one.
        conn = ASPX_System_Conn.conn
    End Get
    Set(ByVal value As Object)
        ' HtmlShop_Page_Init passes this value to every MySqlConnector command it builds, so the
        ' helper must hold a connection of that library here, opened by OpenConn before the first
        ' command runs.
        ASPX_System_Conn.conn = value
    End Set
End Property
Public Property connstr As Object
    Get
        connstr = ASPX_System_Conn.connstr
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.connstr = value
    End Set
End Property
Public Property db As Object
    Get
        db = ASPX_System_Conn.db
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.db = value
    End Set
End Property
''' <summary>
''' rs, rs1, rs2 and sql are single objects shared by this page and the helper. An assignment on
''' either side replaces the value for both.
''' </summary>
Public Property rs As Object
    Get
        ' HtmlShop_Page_Init assigns a new DataTable through this property. After a listing, the
        ' helper's rs therefore holds the current page of cards.
        rs = ASPX_System_Conn.rs
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs = value
    End Set
End Property
Public Property rs1 As Object
    Get
        rs1 = ASPX_System_Conn.rs1
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs1 = value
    End Set
End Property
Public Property rs2 As Object
    Get
        rs2 = ASPX_System_Conn.rs2
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.rs2 = value
    End Set
End Property
Public Property sql As Object
    Get
        ' HtmlShop_Page_Init builds its SQL in its own local command objects and does not read or
        ' write this property.
        sql = ASPX_System_Conn.sql
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.sql = value
    End Set
End Property
Public Property g_Key As Object
    Get
        ' Unlike the settings further down, this value sits on the helper itself, so it needs only
        ' ASPX_System_Conn to be set.
        g_Key = ASPX_System_Conn.g_Key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.g_Key = value
    End Set
End Property
Public Property ProPrice As Object
    Get
        ProPrice = ASPX_System_Conn.ProPrice
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ProPrice = value
    End Set
End Property
''' <summary>
''' From here the settings sit two levels down, in the helper's function object and then its
''' constants object. Both must be non-null as well as ASPX_System_Conn, or the access throws
''' NullReferenceException.
''' </summary>
Public Property IsSqlDataBase As Object
    Get
        IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
End Property
Public Property DEF_FSOname As Object
    Get
        DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
    End Set
End Property
Public Property DEF_SQLserver As Object
    Get
        DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
End Property
Public Property DEF_SQLdatabase As Object
    Get
        DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
End Property
Public Property DEF_SQLusername As Object
    Get
        DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
End Property
Public Property DEF_SQLpassword As Object
    Get
        DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
End Property
Public Property DEF_ShopDatabase As Object
    Get
        DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
End Property
Public Property DEF_QShopWebKey As Object
    Get
        DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
    End Set
End Property
Public Property DEF_KeyID As Object
    Get
        DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
    End Set
End Property
Public Property EnableSiteManageCode As Object
    Get
        EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
    End Set
End Property
Public Property SiteManageCode As Object
    Get
        SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
    End Set
End Property
Public Property weburl As Object
    Get
        weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
End Property
Public Property HomePage As Object
    Get
        HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
    End Set
End Property
Public Property HTMLname As Object
    Get
        HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
    End Set
End Property
Public Property TemplateON As Object
    Get
        TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
    End Set
End Property
Public Property GradeName As Object
    Get
        GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
    End Set
End Property
Public Property PriceName As Object
    Get
        PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
    End Set
End Property
Public Property Magazine As Object
    Get
        Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
    End Set
End Property
Public Property Discount0 As Object
    Get
        Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
    End Set
End Property
Public Property PriceNo0 As Object
    Get
        PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
    End Set
End Property
Public Property PriceShow0 As Object
    Get
        PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
    End Set
End Property
Public Property SP As Object
    Get
        SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
    End Set
End Property
Public Property epaymin As Object
    Get
        epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
    End Set
End Property
Public Property DepositOutMin As Object
    Get
        DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
    End Set
End Property
Public Property epay_key As Object
    Get
        epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
    End Set
End Property
Public Property epay_v_mid As Object
    Get
        epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
    End Set
End Property
Public Property alipay_key As Object
    Get
        alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
    End Set
End Property
Public Property alipay_email As Object
    Get
        alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
    End Set
End Property
Public Property alipay_yck As Object
    Get
        alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
    End Set
End Property
Public Property alipay_partner As Object
    Get
        alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
    End Set
End Property
Public Property HDFKcity As Object
    Get
        HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
    End Set
End Property
Public Property HDFKcityAll As Object
    Get
        HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
    End Set
End Property
Public Property lookpage As Object
    Get
        lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
    End Set
End Property
Public Property looknewspage As Object
    Get
        looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
    End Set
End Property
Public Property PnoNews As Object
    Get
        PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
    End Set
End Property
Public Property ClassSeoFolder As Object
    Get
        ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
    End Set
End Property
Public Property ProductFolder As Object
    Get
        ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
    End Set
End Property
Public Property NewFolder As Object
    Get
        NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
    End Set
End Property
Public Property OtherHtmlName As Object
    Get
        OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
    End Set
End Property
Public Property NewProHtmlName As Object
    Get
        NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
    End Set
End Property
Public Property ClassSeoISPY As Object
    Get
        ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
    End Set
End Property
Public Property ClassSeoOK As Object
    Get
        ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
    End Set
End Property
Public Property LookPic As Object
    Get
        LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
    End Set
End Property
Public Property LookPicture As Object
    Get
        LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
    End Set
End Property
Public Property OtherPicw As Object
    Get
        OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
    End Set
End Property
Public Property OtherPich As Object
    Get
        OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
    End Set
End Property
''' <summary>
''' These cookie and session names are read from the helper's cookie object, not the constants
''' object. They therefore depend on a different member of the helper being set.
''' </summary>
Public Property MyHost As Object
    Get
        MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
    End Set
End Property
Public Property DEF_shopCookies As Object
    Get
        DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
    End Set
End Property
Public Property DEF_CartCookies As Object
    Get
        DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
    End Set
End Property
Public Property DEF_shopsession As Object
    Get
        DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
    End Set
End Property
Public Property DEF_CommendCookies As Object
    Get
        DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
    End Set
End Property
Public Property DEF_HitCookies As Object
    Get
        DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
    End Set
End Property
Public Property DEF_POPerCookies As Object
    Get
        DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
    End Set
End Property
Public Property DEF_BrowseCookies As Object
    Get
        DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
    End Set
End Property
Public Property servName As Object
    Get
        servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.servName = value
    End Set
End Property
Public Property Csbefore As Object
    Get
        Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
    End Set
End Property
Public Property DEF_AdminCookies As Object
    Get
        DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
    End Set
End Property
Public Property DEF_Adminsession As Object
    Get
        DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
    End Set
End Property
Public Property DEF_Adminrank As Object
    Get
        DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
    End Set
End Property
Public Property DEF_tempCookies As Object
    Get
        DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
    End Get
    Set(ByVal value As Object)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
    End Set
End Property
''' <summary>
''' Built after ASPX_System_Conn, and Nothing before HtmlShop_InitIncludeFiles and after
''' HtmlShop_UnloadIncludeFiles. Only ReplaceBadChar forwards to it.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Acts on the helper's conn, the same object the conn property exposes.
''' </summary>
Public Sub OpenConn()
    ' HtmlShop_Page_Init opens the connection once before any action or query and closes it once
    ' before writing HTML. Every command in between shares this one connection.
    ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
    ' Called before rendering because the card page and the product list are already copied into
    ' DataTables, which stay readable with the connection closed.
    ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' Each function from here passes its arguments ByRef to the helper member of the same name and
''' returns that member's result unchanged. With no declared types, arguments and results are
''' Object. If the helper member also takes a parameter ByRef, any value it assigns to that
''' parameter reaches the caller's own variable.
''' </summary>
Public Function CheckSytavexHtmlShop
    CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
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
    URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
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
    ' HtmlShop_Page_Init passes the page file name, the filtered total, 20 per page, the string 1
    ' for both ShowTotal and ShowAllPages, and a unit label, and writes the returned paging markup
    ' under the table.
    ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
    JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
    Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function
Public Function MessageError(ByRef ErrorContent)
    ' HtmlShop_Page_Init calls this when the chosen product is not a card product, right after it
    ' closes the connection.
    MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' From here the calls go one level further, to the helper's FunctionGlobal object, which must also
''' be set.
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
    ' HtmlShop_Page_Init calls this with the product table, a WHERE clause and the field pro_id,
    ' and treats an empty result as meaning there is no such card product.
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
''' Goes to FunctionSystem, a different object from the calls above, so this call depends on that
''' object being set instead.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
''' <summary>
''' The only forwarder that uses ASPX_System_CheckAdmin rather than ASPX_System_Conn. It works only
''' after both helpers have been built.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
    ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
Sub New()
    ' Only the base page is constructed here. The helpers are built later, in Page_Load, so no
    ' forwarding member can be used from the constructor.
    MyBase.New()
End Sub

''' <summary>
''' Builds the two helpers this page forwards to. ASPX_System_Conn is built and set up before
''' ASPX_System_CheckAdmin. Calling this a second time creates new helpers and drops the old ones
''' without running their unload.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
    ASPX_System_Conn = New _System_Conn
    ' Must be assigned before the helper's own setup call on the next line. If the two lines were
    ' swapped, the helper would run its setup with its host reference still unset.
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_Conn.HtmlShop_InitIncludeFiles
    ' Created only after the connection helper's setup has returned, so this helper's own setup
    ' runs with the connection helper already prepared.
    ASPX_System_CheckAdmin = New _System_CheckAdmin
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles
End Sub
''' <summary>
''' Releases the helpers in the order they were built, running each helper's unload before dropping
''' the reference. Afterwards every forwarding member throws NullReferenceException until
''' HtmlShop_InitIncludeFiles runs again. Calling this before initialisation, or twice, throws on
''' its first line.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles
    ASPX_System_Conn = Nothing
    ' Runs after the page's reference to the connection helper has already been cleared, so the
    ' second helper unloads while ASPX_System_Conn on the page is Nothing.
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles
    ASPX_System_CheckAdmin = Nothing
End Sub
  ''' <summary>
  ''' Runs on every request for this page, in a fixed order. The host reference is set first because
  ''' HtmlShop_InitIncludeFiles copies it into each helper before that helper's own setup runs.
  ''' HtmlShop_Page_Init comes last because it reaches the database, the settings and the shared
  ''' functions only through the forwarding members, and those all go through the helpers.
  ''' </summary>
  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
   HtmlShop_Host_Class_Object = me
   HtmlShop_InitIncludeFiles
   HtmlShop_Page_Init
  End Sub
''' <summary>
''' The cards of the card products. HtmlShop_Action Add adds the lines of the text Cards to the
''' product ProID, one card a line, its number and password split by FenGe; Del deletes the
''' selected cards (cid). Each card product's stock is then its count of unsold cards. The list is
''' filtered by product (pid), state and a key in the number or password (searchkey), ordered by
''' oby, 20 to a page.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' These locals are untyped Object. cmd is reused for the count query and the page query, where
    ' holds the filter text both share, and page is compared and multiplied through late binding.
    Dim cmd, where, row, page, pmcount
    ' Read from the posted form, not the query string, so a plain GET only lists cards. Each of
    ' the two POST forms below carries this value in a hidden field.
    HtmlShop_Action = Request.Form("HtmlShop_Action")
    temp = ""
    ' The connection stays open across the action, the stock recount and both listing queries,
    ' until the single CloseConn further down.
    OpenConn()
    If HtmlShop_Action = "Add" Then
        ProID = Request.Form("ProID")
        ' A missing or non-numeric product id becomes 0. That matches no product, so the check
        ' below rejects it before the insert loop and CLng never sees text.
        If Not IsNumeric(ProID) Then ProID = 0
        ' The product must exist with Kind=1. CLng makes the id a whole number before it is joined
        ' into the WHERE text; for example, 12.7 becomes 13. On an empty lookup the connection is
        ' closed and MessageError gets the message asking for a card product.
        If GetTabField("HtmlShop_Product", "WHERE Kind=1 AND pro_id=" & CLng(ProID), "pro_id") = "" Then CloseConn() : MessageError("请选择点卡商品。")
        ' Appending an empty string turns a missing field into an empty string. With an empty
        ' separator, Split returns the whole line as one element, so that line is stored as a card
        ' number with an empty password.
        FenGe = Request.Form("FenGe") & ""
        j = 0
        ' Carriage returns are removed before splitting on line feeds, so Windows and Unix line
        ' endings both give one entry per line; for example, A,1 CR LF B,2 gives two lines. A
        ' missing Cards field becomes one empty entry, which is skipped.
        For Each t In Split(Replace(Request.Form("Cards") & "", vbCr, ""), vbLf)
            ' Blank or whitespace-only lines add no card and do not count toward j.
            If Trim(t) <> "" Then
                ' A limit of 2 splits only at the first separator. With the separator , the line
                ' A1,p,x gives the number A1 and the password p,x.
                Key = Split(Trim(t), FenGe, 2)
                CardNo = Trim(Key(0))
                CardPass = ""
                ' UBound is 0 when the separator does not occur on the line, so such a line
                ' becomes a card with an empty password.
                If UBound(Key) > 0 Then CardPass = Trim(Key(1))
                ' A new command is built for each line, with the product id, number and password
                ' bound as parameters instead of joined into the SQL.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Card (ProID, CardNo, CardPass) VALUES (@pid, @no, @pass)", conn)
                ' CLng here gives the same whole-number id that passed the product check above.
                cmd.Parameters.AddWithValue("@pid", CLng(ProID))
                cmd.Parameters.AddWithValue("@no", CardNo)
                cmd.Parameters.AddWithValue("@pass", CardPass)
                cmd.ExecuteNonQuery()
                j = j + 1
            End If
        Next
        ' The message counts j, the lines actually inserted. It is set even when j is 0, so the
        ' stock recount below still runs.
        temp = "已添加 " & j & " 张点卡。"
    ElseIf HtmlShop_Action = "Del" Then
        ' Checked boxes all share the name cid, so the posted value is the selected ids joined by
        ' commas; for example, 4,9,15. Spaces are removed so the list fits FIND_IN_SET. With
        ' nothing checked, the list is empty and no row is deleted.
        cid = Replace(Request.Form("cid") & "", " ", "")
        ' FIND_IN_SET tests each row's cid against the whole comma list bound as one string, so
        ' any number of selected ids needs only this one parameter.
        cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Card WHERE FIND_IN_SET(cid, @ids)", conn)
        cmd.Parameters.AddWithValue("@ids", cid)
        ' ExecuteNonQuery returns the number of deleted rows, which goes straight into the
        ' message. A result of 0 still makes temp non-empty.
        temp = "已删除 " & cmd.ExecuteNonQuery() & " 张点卡。"
    End If
    ' Runs after either action, including an Add of zero lines or a Del with nothing selected. It
    ' sets Stock on every Kind=1 product, not only the one touched, to its count of cards in state
    ' 0. For example, a product with 5 cards, 2 of them sold, gets Stock 3, and a product with no
    ' cards gets 0.
    If temp <> "" Then Call New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Product p SET Stock=(SELECT COUNT(*) FROM HtmlShop_Card c WHERE c.ProID=p.pro_id AND c.state=0) WHERE p.Kind=1", conn).ExecuteNonQuery()

    pid = Request.QueryString("pid")
    ' A missing or non-numeric pid becomes 0, meaning all products. CLng then makes it a Long for
    ' the SQL choice, the bound parameter and the selected option.
    If Not IsNumeric(pid) Then pid = 0
    pid = CLng(pid)
    state = Request.QueryString("state")
    ' Any value other than exactly 0 or 1, including a missing one, becomes the empty string,
    ' which means all states.
    If state <> "0" And state <> "1" Then state = ""
    searchkey = Trim(Request.QueryString("searchkey"))
    oby = Request.QueryString("oby")
    ' Only CardNo passes through unchanged; anything else becomes cid DESC. These two are the only
    ' texts that can reach the ORDER BY clause.
    If oby <> "CardNo" Then oby = "cid DESC"
    ' The LIKE condition is always present. The product and state conditions are added only when
    ' pid is positive or state is non-empty. The count query and the page query share this text,
    ' so the total agrees with the rows that can be listed.
    where = " WHERE (c.CardNo LIKE @key OR c.CardPass LIKE @key)" & IIf(pid > 0, " AND c.ProID=@pid", "") & IIf(state <> "", " AND c.state=@state", "")
    cmd = New MySqlConnector.MySqlCommand(CStr("SELECT COUNT(*) FROM HtmlShop_Card c" & where), conn)
    cmd.Parameters.AddWithValue("@key", "%" & searchkey & "%")
    ' @pid and @state are bound every time, even when the where text does not mention them, so the
    ' query text alone decides which filters apply.
    cmd.Parameters.AddWithValue("@pid", pid)
    cmd.Parameters.AddWithValue("@state", state)
    ' ExecuteScalar returns the COUNT(*) value, converted to Long for ShowPage.
    i = CLng(cmd.ExecuteScalar())
    pmcount = 20
    page = Request.QueryString("page")
    ' A missing or non-numeric page becomes 1, and the next line raises 0 or a negative number to
    ' 1. A page past the last one simply returns no rows.
    If Not IsNumeric(page) Then page = 1
    If page < 1 Then page = 1
    ' The same command and its three bound parameters are reused; only the text changes, and @skip
    ' and @take are added. The LEFT JOIN keeps cards whose product row no longer exists, with a
    ' null ProName.
    cmd.CommandText = "SELECT c.cid, c.ProID, c.CardNo, c.CardPass, c.state, c.sid, c.AddTime, p.ProName FROM HtmlShop_Card c LEFT JOIN HtmlShop_Product p ON p.pro_id=c.ProID" & where & " ORDER BY c." & oby & " LIMIT @skip, @take"
    ' The number of rows to skip. For example, page 3 with 20 per page skips 40 rows and shows
    ' rows 41 to 60.
    cmd.Parameters.AddWithValue("@skip", (page - 1) * pmcount)
    cmd.Parameters.AddWithValue("@take", pmcount)
    rs = New System.Data.DataTable()
    ' Load reads the whole result into memory, so the rows stay usable after CloseConn.
    rs.Load(cmd.ExecuteReader())
    rsCard = New System.Data.DataTable()
    ' This is the same product set the Add check accepts (Kind=1), so every option offered in the
    ' Add form can pass that check.
    rsCard.Load(New MySqlConnector.MySqlCommand("SELECT pro_id, ProName FROM HtmlShop_Product WHERE Kind=1 ORDER BY pro_id DESC", conn).ExecuteReader())
    CloseConn()
    ' Built once and used in both the filter form and the Add form. The product matching pid is
    ' marked selected, so after filtering by a product, the Add form preselects it too.
    OPpid = ""
    For Each row In rsCard.Rows
        ' Product names are HTML-encoded before going into the option text. The id is written as
        ' it is.
        OPpid = OPpid & "<option value=""" & row("pro_id") & """" & IIf(row("pro_id") = pid, " selected", "") & ">" & Server.HtmlEncode(row("ProName")) & "</option>"
    Next
    ' The empty option means all states, which matches how state is normalised above. Option 0 is
    ' labelled unsold and option 1 sold.
    OPstate = "<option value="""">全部</option><option value=""0""" & IIf(state = "0", " selected", "") & ">未售</option><option value=""1""" & IIf(state = "1", " selected", "") & ">已售</option>"
    ' The empty option falls back to cid DESC (newest first) through the ordering rule above.
    OPoby = "<option value="""">最新</option><option value=""CardNo""" & IIf(oby = "CardNo", " selected", "") & ">卡号</option>"
    ' Both POST forms keep the current query string in their action, so after Add or Del the list
    ' reloads with the same product, state, search, order and page. That string is HTML-encoded
    ' because it sits inside an attribute. The stock link is shown only when a single product is
    ' chosen.
    Response.Write("<html><head><meta charset=""utf-8""><title>点卡管理</title></head><body><h3>点卡管理</h3>" & IIf(temp <> "", "<p class=""msg"">" & temp & "</p>", "") & _
        "<form method=""get"" action=""_System_CardBat.aspx"">商品 <select name=""pid""><option value=""0"">全部商品</option>" & OPpid & "</select> 状态 <select name=""state"">" & OPstate & "</select>" & _
        " 卡号/密码 <input name=""searchkey"" value=""" & Server.HtmlEncode(searchkey) & """> 排序 <select name=""oby"">" & OPoby & "</select> <input type=""submit"" value=""查询""></form>" & _
        IIf(pid > 0, "<p><a href=""_System_FromCard.aspx?pid=" & pid & """>查看库存</a></p>", "") & _
        "<form method=""post"" action=""" & Server.HtmlEncode("_System_CardBat.aspx?" & Request.QueryString.ToString()) & """><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><table border=""1"">" & _
        "<tr><th>选择</th><th>商品</th><th>卡号</th><th>密码</th><th>状态</th><th>订单</th><th>添加时间</th><th>修改</th></tr>")
    For Each row In rs.Rows
        ' Appending an empty string turns the null ProName from the LEFT JOIN into an empty string
        ' before encoding. State 1 shows as sold and any other value as unsold. Number, password
        ' and sid are HTML-encoded; cid and AddTime are written as they are.
        Response.Write("<tr><td><input type=""checkbox"" name=""cid"" value=""" & row("cid") & """></td><td>" & Server.HtmlEncode(row("ProName") & "") & "</td><td>" & Server.HtmlEncode(row("CardNo")) & "</td><td>" & Server.HtmlEncode(row("CardPass")) & "</td>" & _
            "<td>" & IIf(row("state") = 1, "已售", "未售") & "</td><td>" & Server.HtmlEncode(row("sid")) & "</td><td>" & row("AddTime").ToString() & "</td><td><a href=""_System_CardEdit.aspx?cid=" & row("cid") & """>修改</a></td></tr>")
    Next
    ' ShowPage receives the filtered total i, so the paging links cover only matching cards. The
    ' separator field in the Add form starts as a comma.
    Response.Write("</table><p><input type=""submit"" value=""删除选中的点卡""></p></form>" & ShowPage("_System_CardBat.aspx", i, pmcount, "1", "1", "张点卡") & _
        "<h4>添加点卡</h4><form method=""post"" action=""" & Server.HtmlEncode("_System_CardBat.aspx?" & Request.QueryString.ToString()) & """><input type=""hidden"" name=""HtmlShop_Action"" value=""Add"">" & _
        "<p>商品 <select name=""ProID"">" & OPpid & "</select> 分隔符 <input name=""FenGe"" size=""2"" value="",""></p><p>每行一张：卡号、分隔符、密码<br><textarea name=""Cards"" rows=""10"" cols=""60""></textarea></p>" & _
        "<p><input type=""submit"" value=""添加""></p></form></body></html>")
End Sub
End Class
