Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Public Class _System_VoteEdit
Inherits System.Web.UI.Page
	''' <summary>
	''' Declared without a type, so each field is an Object and starts as Nothing.
	''' </summary>
	Public i,title,dscount,style,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
	''' <summary>
	''' Shared and built only from character codes, so it can be read without a page instance and
	''' before HtmlShop_InitIncludeFiles has run. The string is concatenated again on every read.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode0
		Get
			' Each Chr call turns one character code into a one-character string, and & joins them
			' left to right, so the property returns the same text on every read. Changing one
			' code changes exactly one character of the result, and adding or removing a Chr term
			' shifts every character after it.
			QShopWebCode0 = Chr(105)&Chr(100)&Chr(61)&Chr(34)&Chr(67)&Chr(111)&Chr(112)&Chr(121)&Chr(114)&Chr(105)&Chr(103)&Chr(104)&Chr(116)&Chr(34)
		End Get
	End Property
	''' <summary>
	''' Same pattern as QShopWebCode0: a fixed string assembled anew on each read, and independent
	''' of the included modules.
	''' </summary>
	Public Shared ReadOnly Property QShopWebCode1
		Get
			' This string is assembled per character in the same way as QShopWebCode0, only
			' longer. Because it is Shared, it can be read as _System_VoteEdit.QShopWebCode1
			' without a page instance and without the modules that Page_Load creates.
			QShopWebCode1 = Chr(60)&Chr(100)&Chr(105)&Chr(118)&Chr(32)&Chr(105)&Chr(100)&Chr(61)&Chr(34)&Chr(67)&Chr(111)&Chr(112)&Chr(121)&Chr(114)&Chr(105)&Chr(103)&Chr(104)&Chr(116)&Chr(34)&Chr(62)&Chr(60)&Chr(97)&Chr(32)&Chr(104)&Chr(114)&Chr(101)&Chr(102)&Chr(61)&Chr(34)&Chr(104)&Chr(116)&Chr(116)&Chr(112)&Chr(58)&Chr(47)&Chr(47)&Chr(119)&Chr(119)&Chr(119)&Chr(46)&Chr(115)&Chr(104)&Chr(111)&Chr(112)&Chr(115)&Chr(105)&Chr(116)&Chr(101)&Chr(46)&Chr(101)&Chr(120)&Chr(97)&Chr(109)&Chr(112)&Chr(108)&Chr(101)&Chr(34)&Chr(62)&Chr(77)&Chr(101)&Chr(103)&Chr(101)&Chr(32)&Chr(119)&Chr(119)&Chr(119)&Chr(46)&Chr(115)&Chr(104)&Chr(111)&Chr(112)&Chr(115)&Chr(105)&Chr(116)&Chr(101)&Chr(46)&Chr(101)&Chr(120)&Chr(97)&Chr(109)&Chr(112)&Chr(108)&Chr(101)&Chr(60)&Chr(47)&Chr(97)&Chr(62)&Chr(60)&Chr(47)&Chr(100)&Chr(105)&Chr(118)&Chr(62)
		End Get
	End Property
''' <summary>
''' Untyped, so it is an Object and stays Nothing until Page_Load stores the page itself here.
''' Modules receive this reference in HtmlShop_InitIncludeFiles.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Almost every forwarding member in this class goes through this field. Until
''' HtmlShop_InitIncludeFiles has assigned it, any such access throws a NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' Only ReplaceBadChar is forwarded to this module. Every other member of the page goes through
''' ASPX_System_Conn.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin
''' <summary>
''' Creates both shared modules and gives each the current value of HtmlShop_Host_Class_Object. That
''' field must already be set when this runs, as Page_Load does; otherwise the modules receive
''' Nothing.
''' </summary>
Public Sub HtmlShop_InitIncludeFiles()
    ' A new connection module is built on every call, so nothing an earlier instance held is
    ' carried over. That includes an open connection, the rs, rs1 and rs2 tables, and any settings
    ' written through the forwarding properties.
    ASPX_System_Conn = New _System_Conn()
    ' The host is assigned before the module's own init call, so it is already in place when that
    ' init runs.
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ' The connection module's own setup runs here. Every nested path the forwarding members use,
    ' such as ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const or
    ' ASPX_System_Conn.ASPX_System_SetCookies, is reached only after this call has returned.
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()
    ' The admin check module follows the same three steps as the connection module: create it,
    ' hand it the host, then run its init. Until this line runs, ReplaceBadChar has no object to
    ' forward to.
    ASPX_System_CheckAdmin = New _System_CheckAdmin()
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ' After this returns, both module fields are set. A second call to HtmlShop_InitIncludeFiles
    ' would replace both with new instances and discard whatever state the first pair held.
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
End Sub
''' <summary>
''' Call this only after HtmlShop_InitIncludeFiles, and only once. Both fields are set to Nothing
''' here, so a second call, or a call before init, throws a NullReferenceException on the first
''' line.
''' </summary>
Public Sub HtmlShop_UnloadIncludeFiles()
    ' Each module's own unload runs before its field is cleared. That way the module can still
    ' reach its state while it releases it, and the page drops its reference only afterwards.
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = Nothing
    ' If the connection module's unload above throws, this line is never reached, and
    ' ASPX_System_CheckAdmin stays assigned.
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = Nothing
End Sub
''' <summary>
''' Order matters here. The host reference is set first because HtmlShop_InitIncludeFiles reads it
''' and hands it to each module. The modules are then created before HtmlShop_Page_Init, so that
''' members forwarded through ASPX_System_Conn can be used by the time the page logic runs.
''' </summary>
Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' The page stores itself rather than passing Me as an argument. The modules built on the next
    ' line then pick the page up from this field and keep it as their own host reference.
    HtmlShop_Host_Class_Object = Me
    ' Nothing in this class calls HtmlShop_UnloadIncludeFiles after this. Once created, the two
    ' modules stay assigned on the page for the rest of its processing.
    HtmlShop_InitIncludeFiles()
    ' By this point conn, rs, rs1, the settings properties and the helper forwards all resolve
    ' through the modules created on the line above, which the vote form depends on.
    HtmlShop_Page_Init()
End Sub
''' <summary>
''' conn, connstr, db, rs, rs1, rs2, sql, g_Key and ProPrice keep no value in this page. The getter
''' and setter both go to ASPX_System_Conn, so assigning through this page replaces what that module
''' holds, and every later read, here or in the module, sees the new value.
''' </summary>
Public Property conn
    Get
        ' conn is an untyped property, so this read is late-bound and returns Object. Its real
        ' type is whatever the connection module stored, and HtmlShop_Page_Init hands it straight
        ' to the MySqlCommand constructor.
        conn = ASPX_System_Conn.conn
    End Get
    Set(value)
        ASPX_System_Conn.conn = value
    End Set
End Property
''' <summary>
''' Like conn, connstr carries no type. Any value assigned here is accepted and is only checked
''' where the connection module uses it.
''' </summary>
Public Property connstr
    Get
        connstr = ASPX_System_Conn.connstr
    End Get
    Set(value)
        ASPX_System_Conn.connstr = value
    End Set
End Property
''' <summary>
''' db forwards the same way as conn and connstr. HtmlShop_Page_Init neither reads nor writes it.
''' </summary>
Public Property db
    Get
        db = ASPX_System_Conn.db
    End Get
    Set(value)
        ASPX_System_Conn.db = value
    End Set
End Property
''' <summary>
''' rs, rs1 and rs2 are the connection module's own slots, not page-local ones. Assigning rs here
''' overwrites whatever the module last put there, and the reverse also holds.
''' </summary>
Public Property rs
    Get
        ' HtmlShop_Page_Init stores the DataTable with the vote's title and style here. Because
        ' the slot lives in the connection module, any later code in that module that reads rs
        ' sees this table.
        rs = ASPX_System_Conn.rs
    End Get
    Set(value)
        ASPX_System_Conn.rs = value
    End Set
End Property
Public Property rs1
    Get
        ' After HtmlShop_Page_Init, this slot holds one row per option of the requested vote, with
        ' columns id, title and dscount, sorted by id.
        rs1 = ASPX_System_Conn.rs1
    End Get
    Set(value)
        ASPX_System_Conn.rs1 = value
    End Set
End Property
Public Property rs2
    Get
        ' rs2 is not touched by HtmlShop_Page_Init. It keeps whatever the connection module last
        ' put there.
        rs2 = ASPX_System_Conn.rs2
    End Get
    Set(value)
        ASPX_System_Conn.rs2 = value
    End Set
End Property
Public Property sql
    Get
        ' HtmlShop_Page_Init passes its SQL text straight to MySqlCommand and never assigns sql,
        ' so this slot keeps whatever the module last stored.
        sql = ASPX_System_Conn.sql
    End Get
    Set(value)
        ASPX_System_Conn.sql = value
    End Set
End Property
Public Property g_Key
    Get
        g_Key = ASPX_System_Conn.g_Key
    End Get
    Set(value)
        ASPX_System_Conn.g_Key = value
    End Set
End Property
Public Property ProPrice
    Get
        ProPrice = ASPX_System_Conn.ProPrice
    End Get
    Set(value)
        ASPX_System_Conn.ProPrice = value
    End Set
End Property
''' <summary>
''' The settings from here through OtherPich are read and written three levels down, in
''' ASPX_System_Const. Each access walks ASPX_System_Conn, ASPX_System_Function and
''' ASPX_System_Const, and throws if any of them is Nothing.
''' </summary>
Public Property IsSqlDataBase
    Get
        ' The three-step chain is walked anew on every access. If any of the three fields is
        ' replaced, the next read or write reaches the replacement, not the object seen earlier.
        IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
End Property
Public Property DEF_FSOname
    Get
        DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
    End Set
End Property
Public Property DEF_SQLserver
    Get
        DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
End Property
Public Property DEF_SQLdatabase
    Get
        DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
End Property
Public Property DEF_SQLusername
    Get
        DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
End Property
Public Property DEF_SQLpassword
    Get
        ' Reading this through the page returns the value the Const module holds at that moment.
        ' Setting it here changes it for every other reader of ASPX_System_Const as well.
        DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
End Property
Public Property DEF_ShopDatabase
    Get
        DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
End Property
Public Property DEF_QShopWebKey
    Get
        DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
    End Set
End Property
Public Property DEF_KeyID
    Get
        DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
    End Set
End Property
Public Property EnableSiteManageCode
    Get
        EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
    End Set
End Property
Public Property SiteManageCode
    Get
        SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
    End Set
End Property
Public Property weburl
    Get
        weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
End Property
Public Property HomePage
    Get
        HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
    End Set
End Property
Public Property HTMLname
    Get
        HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
    End Set
End Property
Public Property TemplateON
    Get
        ' TemplateON is forwarded like the other settings. Its value comes back as Object, so
        ' comparisons against it are late-bound.
        TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
    End Set
End Property
Public Property GradeName
    Get
        GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
    End Set
End Property
Public Property PriceName
    Get
        PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
    End Set
End Property
Public Property Magazine
    Get
        Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
    End Set
End Property
Public Property Discount0
    Get
        Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
    End Set
End Property
Public Property PriceNo0
    Get
        PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
    End Set
End Property
Public Property PriceShow0
    Get
        PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
    End Set
End Property
Public Property SP
    Get
        SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
    End Set
End Property
''' <summary>
''' epaymin and DepositOutMin come back untyped. Any numeric comparison made on them by a caller is
''' late-bound and converts at run time.
''' </summary>
Public Property epaymin
    Get
        epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
    End Set
End Property
Public Property DepositOutMin
    Get
        DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
    End Set
End Property
Public Property epay_key
    Get
        epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
    End Set
End Property
Public Property epay_v_mid
    Get
        epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
    End Set
End Property
Public Property alipay_key
    Get
        alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
    End Set
End Property
Public Property alipay_email
    Get
        alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
    End Set
End Property
Public Property alipay_yck
    Get
        alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
    End Set
End Property
Public Property alipay_partner
    Get
        alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
    End Set
End Property
Public Property HDFKcity
    Get
        HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
    End Set
End Property
Public Property HDFKcityAll
    Get
        HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
    End Set
End Property
Public Property lookpage
    Get
        lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
    End Set
End Property
Public Property looknewspage
    Get
        looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
    End Set
End Property
Public Property PnoNews
    Get
        PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
    End Set
End Property
''' <summary>
''' The folder and file-name settings from here to NewProHtmlName are plain forwards. A value set
''' here is stored unchanged in the Const module.
''' </summary>
Public Property ClassSeoFolder
    Get
        ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
    End Set
End Property
Public Property ProductFolder
    Get
        ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
    End Set
End Property
Public Property NewFolder
    Get
        NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
    End Set
End Property
Public Property OtherHtmlName
    Get
        OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
    End Set
End Property
Public Property NewProHtmlName
    Get
        NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
    End Set
End Property
Public Property ClassSeoISPY
    Get
        ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
    End Set
End Property
Public Property ClassSeoOK
    Get
        ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
    End Set
End Property
Public Property LookPic
    Get
        LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
    End Set
End Property
Public Property LookPicture
    Get
        LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
    End Set
End Property
Public Property OtherPicw
    Get
        OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
    End Set
End Property
Public Property OtherPich
    Get
        OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
    End Set
End Property
''' <summary>
''' The host and cookie or session names from here through DEF_tempCookies live in
''' ASPX_System_SetCookies under the connection module, not in ASPX_System_Const.
''' </summary>
Public Property MyHost
    Get
        ' The SetCookies group skips ASPX_System_Function in its path. These forwards need only
        ' ASPX_System_Conn and ASPX_System_SetCookies to be set, and work even when the function
        ' module is Nothing.
        MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
    End Set
End Property
Public Property DEF_shopCookies
    Get
        DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
    End Set
End Property
Public Property DEF_CartCookies
    Get
        DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
    End Set
End Property
Public Property DEF_shopsession
    Get
        DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
    End Set
End Property
Public Property DEF_CommendCookies
    Get
        DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
    End Set
End Property
Public Property DEF_HitCookies
    Get
        DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
    End Set
End Property
Public Property DEF_POPerCookies
    Get
        DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
    End Set
End Property
Public Property DEF_BrowseCookies
    Get
        DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
    End Set
End Property
Public Property servName
    Get
        servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.servName = value
    End Set
End Property
Public Property Csbefore
    Get
        Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
    End Set
End Property
''' <summary>
''' The admin cookie and session names are forwarded like the shop ones, to the same SetCookies
''' object.
''' </summary>
Public Property DEF_AdminCookies
    Get
        DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
    End Set
End Property
Public Property DEF_Adminsession
    Get
        DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
    End Set
End Property
Public Property DEF_Adminrank
    Get
        DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
    End Set
End Property
Public Property DEF_tempCookies
    Get
        DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
    End Set
End Property
''' <summary>
''' OpenConn and CloseConn act on the connection held by ASPX_System_Conn. Neither
''' HtmlShop_InitIncludeFiles nor HtmlShop_UnloadIncludeFiles calls them, so whoever opens the
''' connection must also close it.
''' </summary>
Public Sub OpenConn()
    ' This must run before any command executes on conn. HtmlShop_Page_Init calls it just before
    ' building its first MySqlCommand.
    ASPX_System_Conn.OpenConn()
End Sub
Public Sub CloseConn()
    ' HtmlShop_Page_Init calls this right after both tables are loaded and before any HTML is
    ' written. The connection is therefore released before the response is built.
    ASPX_System_Conn.CloseConn()
End Sub
''' <summary>
''' The helper forwards from here on take every argument ByRef and pass it straight on. If the
''' called routine also takes that parameter ByRef and changes it, the change reaches the caller's
''' variable. The return type is not declared, so results come back as Object.
''' </summary>
Public Function CheckSytavexHtmlShop()
    ' This forward takes no arguments, so the ByRef rule above does not apply to it. The result is
    ' whatever the function module returns, typed as Object.
    CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
End Function
Public Function Checkfile( ByRef  Filepath )
    Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile( Filepath )
End Function
Public Function ReadText( ByRef  Fileurl , ByRef  Charset )
    ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText( Fileurl , Charset )
End Function
Public Function getEnglish( ByRef  HtmlShop_Str )
    getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish( HtmlShop_Str )
End Function
Public Function pinyin( ByRef  chinese )
    pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin( chinese )
End Function
Public Function ReplaceConstChar( ByRef  strChar )
    ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar( strChar )
End Function
Public Function getFileContents( ByRef  strIncludeFile )
    getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents( strIncludeFile )
End Function
Public Function setFileContents( ByRef  strIncludeFile , ByRef  text )
    ' Both the path and the text go ByRef. A caller passing its own variables lets the function
    ' module change either one.
    setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents( strIncludeFile , text )
End Function
Public Function opFileExist( ByRef  strFilePathName )
    opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist( strFilePathName )
End Function
Public Function opPathExist( ByRef  strFilePath )
    opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist( strFilePath )
End Function
Public Function CreateTxtFile( ByRef  strFilePathName )
    CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile( strFilePathName )
End Function
Public Function CreateDIR( ByRef  LocalPath )
    CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR( LocalPath )
End Function
''' <summary>
''' Path is forwarded ByRef like every other argument here. A literal passed in is copied to a
''' temporary, so nothing flows back to the caller.
''' </summary>
Public Function getHTTPPage( ByRef  Path )
    getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage( Path )
End Function
Public Function GetBody( ByRef  url )
    GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody( url )
End Function
Public Function BytesToBstr( ByRef  body , ByRef  Cset )
    BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr( body , Cset )
End Function
Public Function URLtoHTML( ByRef  strPageURL , ByRef  strTargetPathFile )
    URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML( strPageURL , strTargetPathFile )
End Function
''' <summary>
''' ShowPageNav and ShowPageNav1 take different argument lists. Pick the one whose parameters match
''' the values at hand rather than swapping them in place.
''' </summary>
Public Function ShowPageNav( ByRef  pages , ByRef  page , ByRef  pno , ByRef  total , ByRef  strlink )
    ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav( pages , page , pno , total , strlink )
End Function
Public Function ShowPageNav1( ByRef  intTotalNum , ByRef  intPerPageNum , ByRef  intCurrentPage , ByRef  strLink )
    ' Here the total item count comes first and the current page third. In ShowPageNav, page is
    ' the second argument, and the two routines cannot be swapped without reordering.
    ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1( intTotalNum , intPerPageNum , intCurrentPage , strLink )
End Function
Public Function SelectProClass( ByRef  strSname , ByRef  intSelectedID , ByRef  strDispID0 )
    SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass( strSname , intSelectedID , strDispID0 )
End Function
Public Function BatchSelectProClass( ByRef  strSname , ByRef  intSelectedID )
    BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass( strSname , intSelectedID )
End Function
Public Function UpdateClassProNum()
    UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
End Function
Public Function ShowActionMsg( ByRef  strMsgTitle , ByRef  strMsg )
    ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg( strMsgTitle , strMsg )
End Function
Public Function AutoConfirm( ByRef  intDays )
    AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm( intDays )
End Function
Public Function ShowPage( ByRef  sfilename , ByRef  totalnumber , ByRef  MaxPerPage , ByRef  ShowTotal , ByRef  ShowAllPages , ByRef  strUnit )
    ' This forward passes six arguments in a fixed order. All of them are ByRef, so the caller's
    ' variables for the counts and flags can be changed by the function module.
    ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage( sfilename , totalnumber , MaxPerPage , ShowTotal , ShowAllPages , strUnit )
End Function
Public Function JoinChar( ByRef  strUrl )
    JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar( strUrl )
End Function
Public Function Savefile( ByRef  File_Body , ByRef  File_Name , ByRef  Cset )
    Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile( File_Body , File_Name , Cset )
End Function
Public Function MessageError( ByRef  ErrorContent )
    ' HtmlShop_Page_Init passes a string literal here. VB copies a literal given to a ByRef
    ' parameter into a temporary, so no value flows back into the calling code.
    MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError( ErrorContent )
End Function
''' <summary>
''' SafeRequest through GetStr2D are routed one level deeper, to ASPX_System_FunctionGlobal. They
''' fail if that sub-module is Nothing even while ASPX_System_Function is set.
''' </summary>
Public Function SafeRequest( ByRef  ParaName , ByRef  ParaType )
    ' HtmlShop_Page_Init does not use this forward. It reads id with Val(Request("id")) instead.
    SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest( ParaName , ParaType )
End Function
Public Function FormatSQL( ByRef  strChar )
    ' The vote queries below send id as a bound parameter rather than escaping text through this
    ' forward.
    FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL( strChar )
End Function
Public Function disHTMLEncode2( ByRef  fString )
    disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2( fString )
End Function
Public Function HTMLEncode2( ByRef  fString )
    ' The vote form encodes titles with Server.HtmlEncode, not with this forward.
    HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2( fString )
End Function
Public Function dvHTMLEncode( ByRef  fString )
    dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode( fString )
End Function
Public Function strGetTime( ByRef  dDate )
    strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime( dDate )
End Function
Public Function strGetDate( ByRef  dDate )
    strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate( dDate )
End Function
Public Function GetDateNum( ByRef  dDate )
    GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum( dDate )
End Function
Public Function strGetTimeM( ByRef  dDate )
    strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM( dDate )
End Function
Public Function strGetYM( ByRef  dDate )
    strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM( dDate )
End Function
Public Function strGetTimeHN( ByRef  dDate )
    strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN( dDate )
End Function
Public Function strGetTimeDHMS( ByRef  intTimeS )
    strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS( intTimeS )
End Function
Public Function GetRandNum( ByRef  intNum )
    GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum( intNum )
End Function
Public Function GetStrRandNum( ByRef  intTotal , ByRef  intNum )
    GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum( intTotal , intNum )
End Function
Public Function CreateSerial()
    ' CreateSerial takes no arguments and returns Object, as all the other forwards do.
    CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
End Function
Public Function EnSunCode( ByRef  strCryptThis )
    EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode( strCryptThis )
End Function
Public Function DeSytavexKeyCode( ByRef  strEncrypted )
    DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode( strEncrypted )
End Function
Public Function gotTopic( ByRef  HtmlShop_Str , ByRef  strlen , ByRef  strend )
    gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic( HtmlShop_Str , strlen , strend )
End Function
Public Function GetTabField( ByRef  TabName , ByRef  StrLimit , ByRef  FieldName )
    GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField( TabName , StrLimit , FieldName )
End Function
Public Function GetAllSortID( ByRef  intClassID )
    GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID( intClassID )
End Function
Public Function ReplaceGLable( ByRef  strCode )
    ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable( strCode )
End Function
Public Function GetGlobalSub( ByRef  intNum )
    GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub( intNum )
End Function
Public Function GetRealURL( ByRef  strURL , ByRef  strWebPath , ByRef  intID )
    GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL( strURL , strWebPath , intID )
End Function
Public Function SeoGetRealURL( ByRef  strURL , ByRef  strWebPath , ByRef  intID , ByRef  ClassSeo )
    SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL( strURL , strWebPath , intID , ClassSeo )
End Function
Public Function AbsoluteURL( ByRef  strURL )
    AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL( strURL )
End Function
Public Function GetStr1D( ByRef  strGX , ByRef  str1D , ByRef  intX )
    GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D( strGX , str1D , intX )
End Function
Public Function GetStr2D( ByRef  strGX , ByRef  strGY , ByRef  str2D , ByRef  intX , ByRef  intY )
    ' GetStr2D is the last forward that goes through ASPX_System_FunctionGlobal. It takes five
    ' ByRef arguments in the order shown.
    GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D( strGX , strGY , str2D , intX , intY )
End Function
''' <summary>
''' This is the only member routed through ASPX_System_FunctionSystem.
''' </summary>
Public Function GetAuctionRec( ByRef  intAid , ByRef  intNum )
    GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec( intAid , intNum )
End Function
''' <summary>
''' This is the only routine forwarded to the admin check module. It depends on
''' ASPX_System_CheckAdmin rather than ASPX_System_Conn, so it fails if that field is Nothing even
''' when the connection module is set.
''' </summary>
Public Function ReplaceBadChar( ByRef  strChar )
    ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar( strChar )
End Function
''' <summary>
''' The form of the vote id: its title and style, and each option's title and count (dscount); the
''' changes are saved by _System_Revision.aspx.
''' </summary>
Public Sub HtmlShop_Page_Init()
    ' cmd is reused for both queries. id keeps the one numeric value used in both WHERE clauses
    ' and in the hidden form field.
    Dim cmd, id
    ' Val reads the leading number and stops at the first character that cannot belong to it, and
    ' an empty value gives 0. For example, id=12abc gives 12, and id=abc gives 0, which matches no
    ' vote unless a row has id 0.
    id = Val(Request("id"))
    ' The connection is opened once before both SELECTs and closed once after both, so the two
    ' queries share it.
    OpenConn()
    ' The id goes in as @id rather than being joined into the SQL text, so the query string is the
    ' same for every request.
    cmd = New MySqlConnector.MySqlCommand("SELECT title, style FROM HtmlShop_Vote WHERE id=@id", conn)
    ' Val returns a Double, so AddWithValue binds @id as a Double. A value such as 12 still
    ' compares equal to a row whose id is 12.
    cmd.Parameters.AddWithValue("@id", id)
    ' The table is stored in the connection module's rs slot, and the rest of this method reads it
    ' back through the forwarded property.
    rs = New System.Data.DataTable()
    ' Load pulls every row of the result into the table. That is why the vote row can still be
    ' read after CloseConn below.
    rs.Load(cmd.ExecuteReader())
    ' ORDER BY id fixes the row order, so the options appear in the form in ascending id order on
    ' every load.
    cmd = New MySqlConnector.MySqlCommand("SELECT id, title, dscount FROM HtmlShop_VoteOption WHERE voteid=@id ORDER BY id", conn)
    cmd.Parameters.AddWithValue("@id", id)
    ' The options go into rs1, a separate slot from rs, so the vote row loaded above stays
    ' available while the options are read.
    rs1 = New System.Data.DataTable()
    rs1.Load(cmd.ExecuteReader())
    ' Both result sets are already in memory here, and nothing after this line queries the
    ' database.
    CloseConn()
    ' Count is 0 when no vote has the requested id. That includes id 0, which comes from a missing
    ' or non-numeric parameter.
    If rs.Rows.Count = 0 Then MessageError("没有这个投票。")
    ' title first holds the vote's own title. The loop below reuses this same class field for each
    ' option, so after the loop it holds the last option's title.
    title = rs.Rows(0)("title")
    ' style decides which choice in the select is marked. Only a value equal to 1 adds selected to
    ' the second option, and any other value leaves the first option shown, as browsers select the
    ' first option by default.
    style = rs.Rows(0)("style")
    ' Titles pass through Server.HtmlEncode, so a quote or angle bracket cannot end the value
    ' attribute early; for example, He said "hi" is written as He said &quot;hi&quot;. The hidden
    ' id, numeric from Val, posts back to _System_Revision.aspx with the edits.
    Response.Write("<html><head><meta charset=""utf-8""><title>修改投票</title></head><body><h3>修改投票</h3><form method=""post"" action=""_System_Revision.aspx""><input type=""hidden"" name=""id"" value=""" & id & """>" & _
        "<p>标题 <input name=""title"" size=""60"" value=""" & Server.HtmlEncode(title) & """> <select name=""style""><option value=""0"">单选</option><option value=""1""" & IIf(style = 1, " selected", "") & ">多选</option></select></p>" & _
        "<table border=""1""><tr><th>选项</th><th>票数</th></tr>")
    ' i is the untyped class field, so the loop runs late-bound. With no options, Count - 1 is -1
    ' and the body never runs, which leaves only the header row in the table.
    For i = 0 To rs1.Rows.Count - 1
        title = rs1.Rows(i)("title")
        ' dscount is replaced on each pass with the current option's count, read from the row's
        ' dscount column.
        dscount = rs1.Rows(i)("dscount")
        ' Each input name ends with the option's own id, so the form can carry any number of
        ' options. An option with id 7 yields the inputs OptionTitle7 and dscount7, and the
        ' receiving page tells the options apart only by those suffixes.
        Response.Write("<tr><td><input name=""OptionTitle" & rs1.Rows(i)("id") & """ size=""40"" value=""" & Server.HtmlEncode(title) & """></td><td><input name=""dscount" & rs1.Rows(i)("id") & """ size=""6"" value=""" & dscount & """></td></tr>")
    Next
    ' This closes the table, form, body and document opened by the first Response.Write. The link
    ' returns to VoteList.Aspx without submitting, so edits in the fields are not sent.
    Response.Write("</table><p><input type=""submit"" value=""保存""> <a href=""VoteList.Aspx"">返回投票管理</a></p></form></body></html>")
End Sub
End Class
