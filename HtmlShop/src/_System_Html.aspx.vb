Option Explicit On
Option Strict Off

Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_Html
    Inherits Page
    ''' <summary>
    ''' Untyped, so it holds Object and is late bound under Option Strict Off. Page_Load sets it to
    ''' Me; the helpers call back into the page through it.
    ''' </summary>
    Public HtmlShop_Host_Class_Object          'as page
    ''' <summary>
    ''' HtmlShop_Page_Init assigns this field and ClassID from the posted form on every request,
    ''' then branches on this one. Because it is Object, the Select Case comparisons are late bound.
    ''' A missing Action field leaves it Nothing, and Nothing matches none of the cases.
    ''' </summary>
    Public HtmlShop_Action
    ''' <summary>
    ''' ClassID, HtmlShop_Action and the admin fields below are untyped public fields. Nothing in
    ''' this file sets or reads them.
    ''' </summary>
    Public ClassID
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Untyped field. Nothing in this file assigns it.
    ''' </summary>
    Public fso
    ''' <summary>
    ''' Untyped, and no member shown here reads or writes it. It is a separate slot from the
    ''' ClassSeoFolder property further down, which reads the value held on the constants helper
    ''' instead, so assigning this field does not change what ClassSeoFolder returns.
    ''' </summary>
    Public SeoClassFolder
    ''' <summary>
    ''' These four are Nothing until HtmlShop_InitIncludeFiles runs and are set back to Nothing by
    ''' HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    Public ASPX_System_HtmlConfig As _System_HtmlConfig
    Public ASPX_System_HtmlFunction As _System_HtmlFunction

    ''' <summary>
    ''' Does nothing. Helpers are created in Page_Load, not here, so members that forward to them
    ''' cannot be used on a freshly constructed instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds the four helpers in a fixed order and gives each one this page's host object before
    ''' calling its HtmlShop_InitIncludeFiles. ASPX_System_Conn comes first; most aliases and
    ''' forwarding functions below go through it, so they fail until this sub has run.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' A fresh set of helpers is created on every call. Calling this sub twice replaces the
        ' earlier instances without unloading them, and HtmlShop_UnloadIncludeFiles then reaches
        ' only the newest set.
        ASPX_System_Conn = New _System_Conn()
        ' The host is handed over before the helper's own init call, so that init can already
        ' reach the page through it. The same object reference goes to all four helpers, so they
        ' all call back into one page instance.
        ASPX_System_Conn.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
        ' When this returns, the Conn helper has finished its own setup. The three helpers built
        ' after it are therefore initialised while it is already in place.
        Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' CheckAdmin follows the same three steps as Conn: create it, hand over the host, then
        ' init. Keeping that order within each helper matters for the same reason as it does for
        ' Conn.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
        Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ' HtmlConfig is built third. htmll, CreateFolder and ReplaceBadChar all depend on this
        ' field alone, so they work once this step has run, even if the HtmlFunction step below
        ' has not.
        ASPX_System_HtmlConfig = New _System_HtmlConfig()
        ASPX_System_HtmlConfig.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
        Call ASPX_System_HtmlConfig.HtmlShop_InitIncludeFiles()
        ' HtmlFunction is built last. If any earlier init throws, execution never reaches this
        ' step and this field stays Nothing. Every page-generation sub below then fails with a
        ' NullReferenceException instead of writing output.
        ASPX_System_HtmlFunction = New _System_HtmlFunction()
        ASPX_System_HtmlFunction.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
        Call ASPX_System_HtmlFunction.HtmlShop_InitIncludeFiles()

    End Sub
    ''' <summary>
    ''' Unloads and clears the helpers in the same order they were built. Each line dereferences its
    ''' field, so calling this before init, or a second time, throws a NullReferenceException. After
    ''' it runs, every alias property and forwarding function on this page throws as well.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Each helper is unloaded before its field is cleared, because once the field is Nothing
        ' that instance can no longer be reached. If one unload throws, the fields after it keep
        ' their objects and are never unloaded.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn   = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_HtmlConfig.HtmlShop_UnloadIncludeFiles()
        ASPX_System_HtmlConfig    = Nothing
        ASPX_System_HtmlFunction.HtmlShop_UnloadIncludeFiles()
        ASPX_System_HtmlFunction     = Nothing
    End Sub

    ''' <summary>
    ''' Order matters: the host object must be set before the helpers are built, because each helper
    ''' is handed HtmlShop_Host_Class_Object before its own init runs. Swapping these lines would
    ''' give every helper Nothing as its host.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Me is stored as Object, so when a helper calls back through this field the member is
        ' looked up by name at run time. A renamed or removed alias on this page fails only when
        ' that call is actually made, not when the code compiles.
        HtmlShop_Host_Class_Object = Me
        Call HtmlShop_InitIncludeFiles()
        ' HtmlShop_Page_Init runs only after all four helpers exist, so it can use any alias or
        ' forwarding member of this page.
        Call HtmlShop_Page_Init()
    End Sub


    '============ alias begin
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            ' A Shared constant. Unlike every other alias here it needs no instance and no helper,
            ' so it works before Page_Load and after unload. The property has no declared type,
            ' but it returns the literal as a string.
            QShopWebCode0 = "373482"
        End Get
    End Property
    ''' <summary>
    ''' Same shape as QShopWebCode0, with its own fixed string. The two are independent, and nothing
    ''' on this page compares or combines them.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            QShopWebCode1 = "373656"
        End Get
    End Property
    ''' <summary>
    ''' conn, rs, rs1, rs2 and sql are each one shared slot on ASPX_System_Conn. Code that sets rs
    ''' while another routine is still reading rs replaces the object that routine reads.
    ''' </summary>
    Public Property conn
        Get
            ' Each read goes to the Conn helper at that moment, and nothing is cached here. The
            ' page and the helpers therefore share one connection slot, and assigning through this
            ' property replaces it for all of them.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning connstr here only stores the value on the Conn helper. This page does not reopen
    ''' or rebuild anything when the value changes.
    ''' </summary>
    Public Property connstr
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    ''' <summary>
    ''' The value is Object in both directions, so whatever the helper stores comes back unchanged.
    ''' Any conversion happens where the caller uses the value.
    ''' </summary>
    Public Property db
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' Reading rs returns whatever object was last stored, whether by the page or by any helper. It
    ''' is not a new recordset for each caller.
    ''' </summary>
    Public Property rs
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = value
        End Set
    End Property
    ''' <summary>
    ''' rs1 and rs2 are slots separate from rs, so nested loops can each hold their own recordset
    ''' object. Two routines that pick the same one of the three slots overwrite each other.
    ''' </summary>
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
    ''' sql holds text only; storing a statement here does not run it. If another routine assigns
    ''' sql between your assignment and your use, the text you use is the one it stored.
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
    ''' g_Key and ProPrice sit directly on the Conn helper, not on the constants helper used by the
    ''' block that follows. They are therefore reached one level less deep.
    ''' </summary>
    Public Property g_Key
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    ''' <summary>
    ''' ProPrice comes back as Object. A numeric use such as addition is resolved at run time, and a
    ''' value that cannot convert throws InvalidCastException at that use, not here.
    ''' </summary>
    Public Property ProPrice
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' Aliases from here to DEF_tempCookies walk two or three levels deep:
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const, or
    ''' ASPX_System_Conn.ASPX_System_SetCookies. A null at any level throws here, not in the
    ''' caller's own code.
    ''' </summary>
    Public Property IsSqlDataBase
        Get
            ' The setter writes to the constants helper, not to the page. A new value is therefore
            ' seen by every routine that later reads it through that helper during this page's
            ' lifetime, including the helpers' own code.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    ''' <summary>
    ''' DEF_SQLserver, DEF_SQLdatabase, DEF_SQLusername and DEF_SQLpassword are read and written one
    ''' at a time. Nothing here checks that they are set together or agree with each other.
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
    ''' <summary>
    ''' DEF_ShopDatabase only stores and returns the value. No path mapping or existence check
    ''' happens in this property.
    ''' </summary>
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
    ''' <summary>
    ''' EnableSiteManageCode and SiteManageCode are independent slots. This page does not tie one to
    ''' the other, so any rule linking them lives in the code that reads them.
    ''' </summary>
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
    ''' weburl is stored and returned as given. The page adds or strips nothing, so a trailing slash
    ''' or a scheme is present only if the stored value has one.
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
    ''' <summary>
    ''' GradeName and PriceName are plain pass-throughs to the constants helper, with no default
    ''' supplied here when the stored value is Nothing.
    ''' </summary>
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
    ''' Discount0, PriceNo0 and PriceShow0 are Object, so arithmetic on them in calling code is late
    ''' bound. A string value is converted at the point of use and throws InvalidCastException there
    ''' if it is not numeric.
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
    ''' <summary>
    ''' The payment settings from epay_key to alipay_partner are plain get and set pairs. Reading
    ''' one never triggers any load; it returns whatever the constants helper currently holds.
    ''' </summary>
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
    ''' <summary>
    ''' HDFKcity and HDFKcityAll are two separate slots. Assigning one leaves the other as it was.
    ''' </summary>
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
    ''' <summary>
    ''' lookpage, looknewspage and PnoNews are passed through untouched. None is range checked here,
    ''' so a zero or negative value reaches whichever paging code reads it.
    ''' </summary>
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
    ''' ClassSeoFolder, ProductFolder and NewFolder are returned exactly as stored. This page joins
    ''' them with no other path and checks no folder on disk.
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
    ''' <summary>
    ''' LookPic and LookPicture are distinct settings despite their similar names, and each has its
    ''' own slot on the constants helper.
    ''' </summary>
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
    ''' <summary>
    ''' OtherPicw and OtherPich are separate slots that are read and written independently, and
    ''' neither is validated here.
    ''' </summary>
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
    ''' From here to DEF_tempCookies the aliases go through ASPX_System_SetCookies instead of
    ''' ASPX_System_Const.
    ''' </summary>
    Public Property MyHost
        Get
            ' This page never assigns ASPX_System_SetCookies. If the Conn helper leaves it
            ' Nothing, every alias in this group throws a NullReferenceException on both get and
            ' set.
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
    ''' Setting DEF_AdminCookies, DEF_Adminsession or DEF_Adminrank changes only the value stored on
    ''' the helper. Nothing on this page writes to Response.Cookies or Session.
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
    ''' <summary>
    ''' DEF_tempCookies is the last alias. Every alias from conn to here needs ASPX_System_Conn to
    ''' be non-Nothing, that is, to run between HtmlShop_InitIncludeFiles and
    ''' HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Property DEF_tempCookies
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
    '============ alias end
    Public Sub OpenConn()
        ' Opening and closing the connection is left to the caller; neither Page_Load nor
        ' HtmlShop_UnloadIncludeFiles calls these subs.
        Call ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this at its end, and also before MessageError when a per-class
    ''' action arrives without a numeric ClassID. On that path it is reached twice unless
    ''' MessageError stops the request.
    ''' </summary>
    Public Sub CloseConn()
        Call ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' The forwarding functions from here on return whatever the helper returns. Parameters are
    ''' declared ByRef and passed straight through, so if a helper assigns to an argument, the
    ''' caller's variable changes too.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        ' This is called without an argument list. Under late binding that works whether the
        ' helper exposes it as a function or as a parameterless property.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
    End Function
    Public Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ' Fileurl and Charset are passed in that order. The call is late bound and arguments are
        ' matched by position at run time, so swapping them still compiles and goes wrong only
        ' when it runs.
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
        ' The path is forwarded exactly as the caller gives it. This page adds no folder prefix
        ' and does not check the path before the helper writes.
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
        ' CreateDIR goes through the Conn helper's function object, while CreateFolder goes
        ' through ASPX_System_HtmlConfig. The two reach different helper instances and depend on
        ' different fields being initialised.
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
        ' The source URL comes first and the target file second. The helper receives them in
        ' exactly this order.
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' ShowPageNav takes pages, page, pno, total and link, while ShowPageNav1 takes a different
        ' set in a different order. Switching a caller between them means rewriting the arguments,
        ' not just the name.
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        ' HtmlShop_Page_Init calls this with "ClassID", 0 and "" and concatenates the result
        ' straight into its form, so whatever string comes back is emitted as HTML. Because those
        ' arguments are literals, VB passes temporaries, and any ByRef change the helper makes is
        ' discarded.
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum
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
        ' HtmlShop_Page_Init calls this when the class choice is missing and discards the return
        ' value. What happens to the request afterwards depends only on the helper.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest through GetStr2D go one level deeper, to
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' The page's own HtmlShop_Page_Init reads Request.Form directly rather than through
        ' SafeRequest.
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
        ' strGetTime through strGetTimeHN each take one date and return the helper's formatting of
        ' it. None of them converts or checks the date on this page.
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
        ' Unlike the date formatters above, this takes a count in intTimeS rather than a date, and
        ' forwards that count unchanged.
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()
        ' This takes no arguments; each call simply returns whatever the helper produces.
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Function EnSunCode(ByRef strCryptThis)
        ' EnSunCode and DeSytavexKeyCode are separate forwards. This page neither pairs them nor
        ' checks that one reverses the other.
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' TabName, StrLimit and FieldName are forwarded as given, and the helper alone builds
        ' anything from them.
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
        ' SeoGetRealURL takes the same first three arguments as GetRealURL plus ClassSeo as a
        ' fourth, in that position.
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
    ''' This is the only member here that goes through ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' htmll and CreateFolder go to ASPX_System_HtmlConfig, not ASPX_System_Conn. They need only
    ''' that helper to have been built.
    ''' </summary>
    Public Function htmll(ByRef mulu, ByRef htmlmulu, ByRef FileName, ByRef filefrom, ByRef vena, ByRef venb, ByRef venc, ByRef vend)
        ' All eight arguments are passed ByRef in this order, and vena to vend are forwarded
        ' unchanged. Only ASPX_System_HtmlConfig has to exist for this call.
        htmll = ASPX_System_HtmlConfig.htmll(mulu, htmlmulu, FileName, filefrom, vena, venb, venc, vend)
    End Function
    Public Function CreateFolder(ByRef FolderName)
        CreateFolder = ASPX_System_HtmlConfig.CreateFolder(FolderName)
    End Function
    ''' <summary>
    ''' This reaches the ASPX_System_CheckAdmin held by ASPX_System_HtmlConfig, not the
    ''' ASPX_System_CheckAdmin field of this page. A change to this page's field has no effect here.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_HtmlConfig.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' The page-generation subs below all forward to ASPX_System_HtmlFunction, which is built last
    ''' in HtmlShop_InitIncludeFiles. They return nothing to the caller.
    ''' </summary>
    Public Sub IndexHtml()
        ' Anything these subs write to the response lands between the heading and the form that
        ' HtmlShop_Page_Init writes, because they run between those two writes.
        Call ASPX_System_HtmlFunction.IndexHtml()
    End Sub
    Public Sub NewsHtml()
        Call ASPX_System_HtmlFunction.NewsHtml()
    End Sub
    Public Sub NewsCategoryHtml()
        Call ASPX_System_HtmlFunction.NewsCategoryHtml()
    End Sub
    Public Sub ProductHtml()
        Call ASPX_System_HtmlFunction.ProductHtml()
    End Sub
    ''' <summary>
    ''' HtmlClassID is passed ByRef to the helper, so a change the helper makes to it reaches the
    ''' caller's variable.
    ''' </summary>
    Public Sub ProductIDHtml(ByRef HtmlClassID)
        Call ASPX_System_HtmlFunction.ProductIDHtml(HtmlClassID)
    End Sub
    Public Sub ProductCategoryIDHtml(ByRef HtmlClassID)
        ' As with ProductIDHtml, HtmlShop_Page_Init passes CLng(ClassID), a temporary value. A
        ' change the helper makes to its argument therefore never reaches ClassID.
        Call ASPX_System_HtmlFunction.ProductCategoryIDHtml(HtmlClassID)
    End Sub
    Public Sub ProductCategoryHtml()
        Call ASPX_System_HtmlFunction.ProductCategoryHtml()
    End Sub

    ''' <summary>
    ''' Generates the static pages the posted Action names (ProductID and ProductCategoryID for the
    ''' chosen ClassID) and lists each file written, then offers the choices again.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Request.Form reads only the posted body, so an Action in the query string is ignored. A
        ' first plain GET leaves Action Nothing, and only the heading and the form are written.
        HtmlShop_Action = Request.Form("Action")
        ' ClassID arrives as the string selected in the list that SelectProClass renders under the
        ' name ClassID, or Nothing when no such field is posted.
        ClassID = Request.Form("ClassID")
        ' The connection is opened before any branch, so the generation subs and SelectProClass
        ' further down all run after it.
        OpenConn()
        ' The heading is written before any generation runs, so anything the generation subs write
        ' appears below it in the same response.
        Response.Write("<html><head><meta charset=""utf-8""><title>生成静态页</title></head><body><h3>生成静态页</h3>")
        ' The parentheses are required, because And binds tighter than Or. Without them, ProductID
        ' would be accepted whatever ClassID held. IsNumeric("12") is True and lets the request
        ' continue, while an empty or missing ClassID gives False, which closes the connection and
        ' calls MessageError.
        If (HtmlShop_Action = "ProductID" Or HtmlShop_Action = "ProductCategoryID") And Not IsNumeric(ClassID) Then CloseConn() : MessageError("请选择分类。")
        ' Matching is exact and case-sensitive under the default Option Compare Binary, so "index"
        ' runs nothing. Any unlisted or missing Action skips generation and goes straight to the
        ' form.
        Select Case HtmlShop_Action
            Case "Index" : IndexHtml()
            Case "Product" : ProductHtml()
            ' CLng rounds a fraction instead of rejecting it. IsNumeric("3.7") passes the check
            ' above and CLng gives 4, so class 4 is generated; "2.5" gives 2, because halves round
            ' to even.
            Case "ProductID" : ProductIDHtml(CLng(ClassID))
            Case "ProductCategory" : ProductCategoryHtml()
            Case "ProductCategoryID" : ProductCategoryIDHtml(CLng(ClassID))
            Case "News" : NewsHtml()
            Case "NewsCategory" : NewsCategoryHtml()
        End Select
        ' The form posts back to this same page. Only the clicked button's Action value is sent,
        ' together with the ClassID list selection. Passing 0 as the selected ID means no class is
        ' preselected by this page.
        Response.Write("<form method=""post"" action=""_System_Html.aspx""><p><button name=""Action"" value=""Index"">生成首页</button> " & _
            "<button name=""Action"" value=""Product"">生成全部商品页</button> <button name=""Action"" value=""ProductCategory"">生成全部分类页</button> " & _
            "<button name=""Action"" value=""News"">生成全部新闻页</button> <button name=""Action"" value=""NewsCategory"">生成全部新闻分类页</button></p>" & _
            "<p>分类：" & SelectProClass("ClassID", 0, "") & " <button name=""Action"" value=""ProductID"">生成该分类的商品页</button> " & _
            "<button name=""Action"" value=""ProductCategoryID"">生成该分类页</button></p></form></body></html>")
        ' The connection is closed only after the form, including the SelectProClass list, has
        ' been written.
        CloseConn()
    End Sub
End Class
