' Saves one auction row from a form post. On page load it points a host reference at itself and
' builds the connection, admin-check and MD5 helper objects. It then reads the posted auction
' fields and checks the end time against the start time. Next it either updates the
' HtmlShop_Auction row named by the posted id or inserts a new row for the posted product, and
' finally redirects to the auction list. Most members only forward: they read and write settings,
' cookie names and utilities kept on the helper objects, so they work only while those helpers
' exist. A setter here writes onto the nested helper object itself, so any other code holding that
' same object reads the new value.
Partial Class _System_SaveAuction
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Reference to the page instance, assigned in Page_Load before the helpers are built; each
    ''' helper is handed this same reference in HtmlShop_InitIncludeFiles, so all three point back
    ''' at this page.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Raw text of the posted Action field; only the exact text Modify selects the update path, and
    ''' any other value, including a missing field, falls through to the insert.
    ''' </summary>
    Public HtmlShop_Action
    ''' <summary>
    ''' Posted id, converted with CLng only on the Modify path, where it becomes the aid in the
    ''' WHERE clause; for example a posted 42 updates the row whose aid is 42, while text that is
    ''' not numeric makes CLng throw before anything is written.
    ''' </summary>
    Public id
    ''' <summary>
    ''' Posted SN with leading and trailing spaces removed by Trim; the trimmed text is stored in
    ''' the SN column on both the update and the insert path.
    ''' </summary>
    Public SN
    ''' <summary>
    ''' Declared without a type like the other page fields, so it is Object and starts as Nothing
    ''' until something assigns it.
    ''' </summary>
    Public ProName
    ''' <summary>
    ''' Posted product id, converted with CLng and bound to pro_id only when inserting; a value such
    ''' as 7 links the new auction row to product 7.
    ''' </summary>
    Public ProID
    ''' <summary>
    ''' PriceStart, PriceStep and FreezeFund keep the posted strings unchanged and are bound as
    ''' strings, so any conversion to the column types happens on the database side.
    ''' </summary>
    Public PriceStart
    Public PriceStep
    Public FreezeFund
    ''' <summary>
    ''' StartDate and EndDate hold Date values produced by CDate, so the ordering check compares
    ''' points in time rather than text; a posted value that CDate cannot read as a date throws
    ''' InvalidCastException.
    ''' </summary>
    Public StartDate
    Public EndDate
    Public SytavexShopXML
    ''' <summary>
    ''' AdminUserName, AdminLoginCount, AdminUserFlag and AdminLoginCode are untyped Public fields,
    ''' so each is Object and stays Nothing unless some code assigns it.
    ''' </summary>
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    ''' <summary>
    ''' Shared, so it can be read without a page instance; the getter returns the same fixed string
    ''' of four semicolon-separated entries on every read.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
    Get
        QShopWebCode0 = "251;252;136;254"
    End Get
End Property
''' <summary>
''' Same shape as QShopWebCode0: a fixed string of four semicolon-separated entries, built anew in
''' the getter each time it is read.
''' </summary>
Public Shared ReadOnly Property QShopWebCode1()
    Get
        QShopWebCode1 = "355;455;356;257"
    End Get
End Property
''' <summary>
''' The three helper fields are filled by HtmlShop_InitIncludeFiles and cleared by
''' HtmlShop_UnloadIncludeFiles; every forwarding member below dereferences one of them, so a call
''' made before init or after unload throws NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
Public ASPX_System_CheckAdmin As _System_CheckAdmin
Public ASPX_System_MD5 As _System_MD5
''' <summary>
''' Builds the helpers in a fixed order and hands each the host reference before calling that
''' helper's own HtmlShop_InitIncludeFiles, so the helper's init already sees the page;
''' HtmlShop_Host_Class_Object must be set first, as Page_Load does, or each helper is given
''' Nothing.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
    ' The connection helper comes first because conn, the settings properties and the cookie-name
    ' properties all reach through it.
    ASPX_System_Conn = New _System_Conn
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()
    ' The admin-check helper is only used here by ReplaceBadChar.
    ASPX_System_CheckAdmin = New _System_CheckAdmin
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    ' The MD5 helper backs every md5_, shift and word-conversion forwarder near the end of the
    ' class.
    ASPX_System_MD5 = New _System_MD5
    ASPX_System_MD5.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_MD5.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Mirrors the init: each helper unloads itself before its field is set to Nothing, because the
''' call needs the object still in place; calling this twice, or before init, dereferences Nothing
''' and throws.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = Nothing
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = Nothing
    ASPX_System_MD5.HtmlShop_UnloadIncludeFiles()
    ASPX_System_MD5 = Nothing
End Sub
''' <summary>
''' Connection used by the command in HtmlShop_Page_Init; it is read back from ASPX_System_Conn on
''' each access, so the command runs on whatever connection object that helper holds after OpenConn.
''' </summary>
Public Property conn()
    Get
        conn = ASPX_System_Conn.conn
    End Get
    Set(ByVal value)
        ASPX_System_Conn.conn = value
    End Set
End Property
''' <summary>
''' connstr, db, rs, rs1, rs2 and sql forward to the members of the same name on ASPX_System_Conn,
''' so a value set through this page is the one the connection helper's own code reads.
''' </summary>
Public Property connstr
    Get
        connstr = ASPX_System_Conn.connstr
    End Get
    Set(ByVal value)
        ASPX_System_Conn.connstr = value
    End Set
End Property
Public Property db
    Get
        db = ASPX_System_Conn.db
    End Get
    Set(ByVal value)
        ASPX_System_Conn.db = value
    End Set
End Property
Public Property rs
    Get
        rs = ASPX_System_Conn.rs
    End Get
    Set(ByVal value)
        ASPX_System_Conn.rs = value
    End Set
End Property
Public Property rs1
    Get
        rs1 = ASPX_System_Conn.rs1
    End Get
    Set(ByVal value)
        ASPX_System_Conn.rs1 = value
    End Set
End Property
Public Property rs2
    Get
        rs2 = ASPX_System_Conn.rs2
    End Get
    Set(ByVal value)
        ASPX_System_Conn.rs2 = value
    End Set
End Property
''' <summary>
''' Setting sql here changes the text held by the connection helper; HtmlShop_Page_Init does not go
''' through it and builds its own command text instead.
''' </summary>
Public Property sql
    Get
        sql = ASPX_System_Conn.sql
    End Get
    Set(ByVal value)
        ASPX_System_Conn.sql = value
    End Set
End Property
''' <summary>
''' g_Key and ProPrice also live on the connection helper itself rather than on its nested objects,
''' so they need only ASPX_System_Conn to exist.
''' </summary>
Public Property g_Key
    Get
        g_Key = ASPX_System_Conn.g_Key
    End Get
    Set(ByVal value)
        ASPX_System_Conn.g_Key = value
    End Set
End Property
Public Property ProPrice
    Get
        ProPrice = ASPX_System_Conn.ProPrice
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ProPrice = value
    End Set
End Property
''' <summary>
''' From here through OtherPich each property reaches two objects down, to
''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const, so the getter or setter throws if
''' either nested object is Nothing.
''' </summary>
Public Property IsSqlDataBase
    Get
        IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
End Property
''' <summary>
''' Each getter reads the value live from the constants object on every access; the page keeps no
''' copy, so a change made elsewhere on that object shows up here at once.
''' </summary>
Public Property DEF_FSOname
    Get
        DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
    End Set
End Property
''' <summary>
''' The DEF_SQL properties and DEF_ShopDatabase forward to the constants object like the rest; a
''' setter changes the value on that object only.
''' </summary>
Public Property DEF_SQLserver
    Get
        DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
End Property
Public Property DEF_SQLdatabase
    Get
        DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
End Property
Public Property DEF_SQLusername
    Get
        DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
End Property
Public Property DEF_SQLpassword
    Get
        DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
End Property
Public Property DEF_ShopDatabase
    Get
        DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
End Property
Public Property DEF_QShopWebKey
    Get
        DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
    End Set
End Property
Public Property DEF_KeyID
    Get
        DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
    End Set
End Property
Public Property EnableSiteManageCode
    Get
        EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
    End Set
End Property
Public Property SiteManageCode
    Get
        SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
    End Set
End Property
''' <summary>
''' weburl, HomePage and HTMLname follow the same two-level forwarding pattern; their values are
''' neither checked nor changed on the way through.
''' </summary>
Public Property weburl
    Get
        weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
End Property
Public Property HomePage
    Get
        HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
    End Set
End Property
Public Property HTMLname
    Get
        HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
    End Set
End Property
Public Property TemplateON
    Get
        TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
    End Set
End Property
Public Property GradeName
    Get
        GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
    End Set
End Property
Public Property PriceName
    Get
        PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
    End Set
End Property
Public Property Magazine
    Get
        Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
    End Set
End Property
''' <summary>
''' Discount0, PriceNo0 and PriceShow0 are passed through unchanged, so any rules about their format
''' belong to the constants object.
''' </summary>
Public Property Discount0
    Get
        Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
    End Set
End Property
Public Property PriceNo0
    Get
        PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
    End Set
End Property
Public Property PriceShow0
    Get
        PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
    End Set
End Property
Public Property SP
    Get
        SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
    End Set
End Property
''' <summary>
''' epaymin and DepositOutMin forward as untyped values; no numeric conversion or range check
''' happens in this class.
''' </summary>
Public Property epaymin
    Get
        epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
    End Set
End Property
Public Property DepositOutMin
    Get
        DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
    End Set
End Property

Public Property epay_key
    Get
        epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
    End Set
End Property

Public Property epay_v_mid
    Get
        epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
    End Set
End Property
Public Property alipay_key
    Get
        alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
    End Set
End Property
Public Property alipay_email
    Get
        alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
    End Set
End Property
Public Property alipay_yck
    Get
        alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
    End Set
End Property
Public Property alipay_partner
    Get
        alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
    End Set
End Property
Public Property HDFKcity
    Get
        HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
    End Set
End Property
Public Property HDFKcityAll
    Get
        HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
    End Set
End Property
Public Property lookpage
    Get
        lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
    End Set
End Property
Public Property looknewspage
    Get
        looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
    End Set
End Property
Public Property PnoNews
    Get
        PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
    End Set
End Property
''' <summary>
''' The folder and HTML-name properties here only relay values; this page uses none of them when it
''' saves an auction.
''' </summary>
Public Property ClassSeoFolder
    Get
        ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
    End Set
End Property
Public Property ProductFolder
    Get
        ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
    End Set
End Property
Public Property NewFolder
    Get
        NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
    End Set
End Property
Public Property OtherHtmlName
    Get
        OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
    End Set
End Property
Public Property NewProHtmlName
    Get
        NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
    End Set
End Property
Public Property ClassSeoISPY
    Get
        ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
    End Set
End Property
Public Property ClassSeoOK
    Get
        ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
    End Set
End Property
Public Property LookPic
    Get
        LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
    End Set
End Property
Public Property LookPicture
    Get
        LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
    End Set
End Property
Public Property OtherPicw
    Get
        OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
    End Set
End Property
Public Property OtherPich
    Get
        OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
    End Set
End Property
''' <summary>
''' MyHost through DEF_tempCookies take a different route, ASPX_System_Conn.ASPX_System_SetCookies,
''' so they depend on that cookie object rather than on the constants object.
''' </summary>
Public Property MyHost
    Get
        MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
    End Set
End Property
Public Property DEF_shopCookies
    Get
        DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
    End Set
End Property
Public Property DEF_CartCookies
    Get
        DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
    End Set
End Property
Public Property DEF_shopsession
    Get
        DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
    End Set
End Property
Public Property DEF_CommendCookies
    Get
        DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
    End Set
End Property
Public Property DEF_HitCookies
    Get
        DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
    End Set
End Property
Public Property DEF_POPerCookies
    Get
        DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
    End Set
End Property
Public Property DEF_BrowseCookies
    Get
        DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
    End Set
End Property
Public Property servName
    Get
        servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.servName = value
    End Set
End Property
Public Property Csbefore
    Get
        Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
    End Set
End Property
''' <summary>
''' DEF_AdminCookies, DEF_Adminsession and DEF_Adminrank forward in the same way; reading them here
''' does not check any login.
''' </summary>
Public Property DEF_AdminCookies
    Get
        DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
    End Set
End Property
Public Property DEF_Adminsession
    Get
        DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
    End Set
End Property
Public Property DEF_Adminrank
    Get
        DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
    End Set
End Property
Public Property DEF_tempCookies
    Get
        DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
    End Get
    Set(ByVal value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
    End Set
End Property
''' <summary>
''' Must run before the conn property is used to build a command; HtmlShop_Page_Init calls it after
''' the date check and before it chooses the SQL text.
''' </summary>
Public Sub OpenConn()
    ASPX_System_Conn.OpenConn()
End Sub
''' <summary>
''' HtmlShop_Page_Init calls this after ExecuteNonQuery and before Response.Redirect, because the
''' redirect ends the response and code placed after it would not run.
''' </summary>
Public Sub CloseConn
    ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' The function forwarders from here through MessageError call
''' ASPX_System_Conn.ASPX_System_Function and return its result unchanged; their parameters are
''' ByRef, so when the target also takes a parameter ByRef, any write it makes reaches the caller's
''' own variable.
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
Public Function setFileContents(ByRef strIncludeFile,ByRef text)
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
Public Function BytesToBstr(ByRef body, ByRef Cset)
    BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
End Function
Public Function URLtoHTML(ByRef strPageURL,ByRef strTargetPathFile)
    URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
End Function
''' <summary>
''' ShowPageNav and ShowPageNav1 pass their paging arguments through in the same order they receive
''' them.
''' </summary>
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
Public Function ShowActionMsg(ByRef strMsgTitle,ByRef strMsg)
    ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
End Function
Public Function AutoConfirm(ByRef intDays)
    AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
End Function
Public Function ShowPage(ByRef sFileName,ByRef totalnumber, ByRef MaxPerPage,ByRef ShowTotal,ByRef ShowAllPages,ByRef strUnit)
	ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sFileName,totalnumber, MaxPerPage,ShowTotal,ShowAllPages,strUnit)
End Function
Public Function JoinChar(ByRef strUrl)
	JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
End Function
Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
    Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
End Function
''' <summary>
''' HtmlShop_Page_Init passes the message for an end time earlier than the start time; the delegate
''' decides how that message is shown.
''' </summary>
Public Function MessageError(ByRef ErrorContent)
    MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
End Function
''' <summary>
''' SafeRequest through GetStr2D go one level deeper, to ASPX_System_FunctionGlobal under the
''' function object, and return its results unchanged.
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
    HTMLEncode2  = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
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
    CreateSerial =  ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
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
''' <summary>
''' GetTabField passes the table name, limit and field name straight through; no quoting happens in
''' this class.
''' </summary>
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
Public Function GetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID)
    GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
End Function
Public Function SeoGetRealURL(ByRef strURL,ByRef strWebPath,ByRef intID,ByRef ClassSeo)
    SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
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
''' GetAuctionRec is the only forwarder routed to ASPX_System_FunctionSystem.
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
End Function
''' <summary>
''' ReplaceBadChar is the only function sent to ASPX_System_CheckAdmin rather than through the
''' connection helper.
''' </summary>
Public Function ReplaceBadChar(ByRef strChar)
    ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
''' <summary>
''' Shared constant read without an instance; BITS_TO_A_WORD equals BITS_TO_A_BYTE times
''' BYTES_TO_A_WORD, 8 × 4 = 32.
''' </summary>
Public Shared ReadOnly Property BITS_TO_A_BYTE()
    Get
        BITS_TO_A_BYTE      = 8       '8 bits in a binary byte
    End Get
End Property
Public Shared ReadOnly Property BYTES_TO_A_WORD()
    Get
        BYTES_TO_A_WORD     = 4       '4 bytes in a computer word
    End Get
End Property
Public Shared ReadOnly Property BITS_TO_A_WORD()
    Get
        BITS_TO_A_WORD      = 32     '32 bits in a computer word
    End Get
End Property
''' <summary>
''' m_lOnBits and m_l2Power forward to the MD5 helper, so a setter here replaces the value that
''' helper uses in its own arithmetic.
''' </summary>
Public Property m_lOnBits
    Get
        m_lOnBits = ASPX_System_MD5.m_lOnBits
    End Get
    Set(ByVal value)
        ASPX_System_MD5.m_lOnBits = value
    End Set
End Property
Public Property m_l2Power
    Get
        m_l2Power = ASPX_System_MD5.m_l2Power
    End Get
    Set(ByVal value)
        ASPX_System_MD5.m_l2Power = value
    End Set
End Property
''' <summary>
''' The four round Subs return no value, so any effect reaches the caller only through the ByRef
''' arguments or through the MD5 helper's own state.
''' </summary>
Public Sub md5_FF(ByRef a,ByRef b,ByRef c,ByRef d,ByRef x,ByRef s,ByRef ac)
    ASPX_System_MD5.md5_FF(a,b,c,d,x,s,ac)
End Sub
Public Sub md5_GG(ByRef a,ByRef b,ByRef c,ByRef d,ByRef x,ByRef s,ByRef ac)
    ASPX_System_MD5.md5_GG(a,b,c,d,x,s,ac)
End Sub
Public Sub md5_HH(ByRef a,ByRef b,ByRef c,ByRef d,ByRef x,ByRef s,ByRef ac)
    ASPX_System_MD5.md5_HH(a,b,c,d,x,s,ac)
End Sub
Public Sub md5_II(ByRef a,ByRef b,ByRef c,ByRef d,ByRef x,ByRef s,ByRef ac)
    ASPX_System_MD5.md5_II(a,b,c,d,x,s,ac)
End Sub
''' <summary>
''' LShift, RShift, RotateLeft and AddUnsigned return whatever the MD5 helper computes, with the
''' arguments passed on in the same order.
''' </summary>
Public Function LShift(ByRef lValue,ByRef iShiftBits)
    LShift = ASPX_System_MD5.LShift(lValue,iShiftBits)
End Function
Public Function RShift(ByRef lValue,ByRef iShiftBits)
    RShift = ASPX_System_MD5.RShift(lValue,iShiftBits)
End Function
Public Function RotateLeft(ByRef lValue, ByRef iShiftBits)
    RotateLeft = ASPX_System_MD5.RotateLeft(lValue,iShiftBits)
End Function
Public Function AddUnsigned(ByRef lX,ByRef lY)
    AddUnsigned = ASPX_System_MD5.AddUnsigned(lX,lY)
End Function
Public Function md5_F(ByRef x,ByRef y,ByRef z)
    md5_F = ASPX_System_MD5.md5_F(x,y,z)
End Function
Public Function md5_G(ByRef x,ByRef y,ByRef z)
    md5_G = ASPX_System_MD5.md5_G(x,y,z)
End Function
Public Function md5_H(ByRef x,ByRef y,ByRef z)
    md5_H = ASPX_System_MD5.md5_H(x,y,z)
End Function
Public Function md5_I(ByRef x,ByRef y,ByRef z)
    md5_I = ASPX_System_MD5.md5_I(x,y,z)
End Function
''' <summary>
''' ConvertToWordArray and WordToHex are passed through unchanged; this class adds no checks on
''' message length or word range.
''' </summary>
Public Function ConvertToWordArray(ByRef sMessage)
    ConvertToWordArray = ASPX_System_MD5.ConvertToWordArray(sMessage)
End Function
Public Function WordToHex(ByRef lValue)
    WordToHex = ASPX_System_MD5.WordToHex(lValue)
End Function
''' <summary>
''' Returns the result of ASPX_System_MD5.MD5 for sMessage without changing it.
''' </summary>
Public Function MD5(ByRef sMessage)
    MD5 = ASPX_System_MD5.MD5(sMessage)
End Function

    ''' <summary>
    ''' Order matters: the host reference is set first so the helpers built by
    ''' HtmlShop_InitIncludeFiles are given the page, and HtmlShop_Page_Init runs last because it
    ''' uses conn and forwarders that need those helpers.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    HtmlShop_Host_Class_Object = Me
    call HtmlShop_InitIncludeFiles()
    call HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' Saves the auction that System_AuctionAdd posts (Action Add, for the product ProID) or the
    ''' auction edit page posts (Action Modify, auction id); an end before the start is refused.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Declared without a type, so cmd is Object and the Parameters and ExecuteNonQuery calls
        ' below are resolved at run time.
        Dim cmd
        ' Every field is read from Request.Form only, so values sent in the query string are
        ' ignored, and a field missing from the post comes back as Nothing.
        HtmlShop_Action = Request.Form("Action")
        id = Request.Form("id")
        SN = Trim(Request.Form("SN"))
        ProID = Request.Form("ProID")
        PriceStart = Request.Form("PriceStart")
        PriceStep = Request.Form("PriceStep")
        FreezeFund = Request.Form("FreezeFund")
        ' CDate reads the posted text using the current culture's date format, so the same text
        ' can give different dates under different culture settings.
        StartDate = CDate(Request.Form("StartDate"))
        EndDate = CDate(Request.Form("EndDate"))
        ' Compares the two Date values. A start at 10:00 and an end at 09:00 on the same day sends
        ' the message, while equal times pass because the test is strictly less than.
        If EndDate < StartDate Then MessageError("结束时间不能早于开始时间。")
        ' Opened after the posted values are read and converted, so a CLng or CDate failure above
        ' leaves the connection unopened.
        OpenConn()
        ' Chooses the SQL text; both texts use the same six shared placeholder names, which is why
        ' their parameters can be added once after the branch.
        If HtmlShop_Action = "Modify" Then
            ' The update keeps pro_id as it is and changes only SN, prices, freeze fund and times
            ' of the row whose aid matches. An aid with no matching row changes nothing, and the
            ' count ExecuteNonQuery returns is not checked.
            cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Auction SET SN=@SN, StartPrice=@PriceStart, PriceStep=@PriceStep, FreezeFund=@FreezeFund, StartTime=@StartDate, EndTime=@EndDate WHERE aid=@id", conn)
            ' @id is bound only on this path; the insert text has no aid column, so the new row
            ' gets no aid value from this page.
            cmd.Parameters.AddWithValue("@id", CLng(id))
        Else
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Auction (pro_id, SN, StartPrice, PriceStep, FreezeFund, StartTime, EndTime) VALUES (@ProID, @SN, @PriceStart, @PriceStep, @FreezeFund, @StartDate, @EndDate)", conn)
            ' @ProID is bound only here, since the update text contains no @ProID placeholder.
            cmd.Parameters.AddWithValue("@ProID", CLng(ProID))
        End If
        ' These six parameters are added after the branch, so each name must match a placeholder
        ' in both SQL texts; the values travel as parameters, separate from the command text.
        cmd.Parameters.AddWithValue("@SN", SN)
        ' AddWithValue takes its parameter type from the .NET value, which here is the posted
        ' String.
        cmd.Parameters.AddWithValue("@PriceStart", PriceStart)
        cmd.Parameters.AddWithValue("@PriceStep", PriceStep)
        cmd.Parameters.AddWithValue("@FreezeFund", FreezeFund)
        ' StartDate and EndDate go in as Date values, so the driver sends date-time values rather
        ' than the posted text.
        cmd.Parameters.AddWithValue("@StartDate", StartDate)
        cmd.Parameters.AddWithValue("@EndDate", EndDate)
        ' Runs the single UPDATE or INSERT; if it throws, the CloseConn and redirect below do not
        ' run.
        cmd.ExecuteNonQuery()
        CloseConn()
        ' Response.Redirect ends the current response, so nothing after this line runs; the
        ' relative target is resolved against this page's folder.
        Response.Redirect("AuctionList.aspx")
    End Sub
End Class
