' Handles a posted action on one shop comment row and then sends the browser back to the comment
' list page. On load, the page makes itself the host object and builds an _System_Conn helper and
' an _System_CheckAdmin helper that receive that host. It then runs HtmlShop_Page_Init. Nearly
' every other member is a one-line pass-through: properties read and write fields on _System_Conn
' or on objects reached through it, and functions forward their arguments to those helpers and
' return the result. The instance members dereference ASPX_System_Conn or ASPX_System_CheckAdmin,
' so they work only after HtmlShop_InitIncludeFiles and before HtmlShop_UnloadIncludeFiles.
Partial Public Class _System_SaveComments
  Inherits System.Web.UI.Page

  ''' <summary>
  ''' These fields are declared without a type, so each is an Object that starts as Nothing.
  ''' Page_Load sets HtmlShop_Host_Class_Object to this page, and HtmlShop_Page_Init sets
  ''' HtmlShop_Action from the posted form.
  ''' </summary>
  Public HtmlShop_Host_Class_Object, HtmlShop_Action, theday, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode, thedate

  ''' <summary>
  ''' This helper holds the connection state and, through its own members, the function and constant
  ''' objects that most properties and functions below reach into. It is Nothing until
  ''' HtmlShop_InitIncludeFiles runs.
  ''' </summary>
  Public ASPX_System_Conn As _System_Conn
  ''' <summary>
  ''' This second helper is built alongside ASPX_System_Conn. Among the members shown, only
  ''' ReplaceBadChar calls it.
  ''' </summary>
  Public ASPX_System_CheckAdmin As _System_CheckAdmin
  ''' <summary>
  ''' Builds both helpers in a fixed order: create the helper, hand it the host object, then call
  ''' its own HtmlShop_InitIncludeFiles. The host assignment comes first so that the value is
  ''' already in place when the helper's initialisation runs. HtmlShop_Host_Class_Object must be set
  ''' before this call, as Page_Load does; otherwise the helpers receive Nothing.
  ''' </summary>
  Public Sub HtmlShop_InitIncludeFiles()
    ASPX_System_Conn = New _System_Conn()
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ' The connection helper is initialised before the CheckAdmin helper is created, so anything
    ' the connection helper sets up during its own initialisation already exists by the time the
    ' second helper starts.
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()
    ASPX_System_CheckAdmin = New _System_CheckAdmin()
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
  End Sub

  ''' <summary>
  ''' Tears the helpers down in the same order they were built, letting each release its own
  ''' resources before the reference to it is dropped. After this call every instance property and
  ''' function that goes through ASPX_System_Conn or ASPX_System_CheckAdmin raises a
  ''' NullReferenceException. It also assumes HtmlShop_InitIncludeFiles ran, because it calls into
  ''' both helpers without checking for Nothing.
  ''' </summary>
  Public Sub HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = Nothing
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = Nothing
  End Sub

  ''' <summary>
  ''' Runs on every request to the page, whether GET or POST. The three steps depend on each other:
  ''' the host must be set before the helpers are built, and the helpers must exist before
  ''' HtmlShop_Page_Init opens the connection through them.
  ''' </summary>
  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    HtmlShop_Host_Class_Object = Me
    HtmlShop_InitIncludeFiles()
    HtmlShop_Page_Init()
  End Sub

  ''' <summary>
  ''' The connection object handed to MySqlCommand in HtmlShop_Page_Init is read through this
  ''' property, so it is whatever _System_Conn holds in its conn field after OpenConn. The setter
  ''' replaces that field on the helper itself, which means every other user of the helper sees the
  ''' change too.
  ''' </summary>
  Public Property conn() As Object
    Get
      Return (ASPX_System_Conn.conn)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.conn = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' This property and the ones after it, down to ProPrice, work the same way as conn: each reads
  ''' or writes the field of the same name on ASPX_System_Conn. No value is stored on the page
  ''' itself.
  ''' </summary>
  Public Property connstr() As Object
    Get
      Return (ASPX_System_Conn.connstr)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.connstr = (PropVal)
    End Set
  End Property

  Public Property db() As Object
    Get
      Return (ASPX_System_Conn.db)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.db = (PropVal)
    End Set
  End Property

  Public Property rs() As Object
    Get
      Return (ASPX_System_Conn.rs)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.rs = (PropVal)
    End Set
  End Property

  Public Property rs1() As Object
    Get
      Return (ASPX_System_Conn.rs1)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.rs1 = (PropVal)
    End Set
  End Property

  Public Property rs2() As Object
    Get
      Return (ASPX_System_Conn.rs2)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.rs2 = (PropVal)
    End Set
  End Property

  Public Property sql() As Object
    Get
      Return (ASPX_System_Conn.sql)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.sql = (PropVal)
    End Set
  End Property

  Public Property g_Key() As Object
    Get
      Return (ASPX_System_Conn.g_Key)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.g_Key = (PropVal)
    End Set
  End Property

  Public Property ProPrice() As Object
    Get
      Return (ASPX_System_Conn.ProPrice)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ProPrice = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' From here to OtherPich, each property reaches two levels deeper, through
  ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. A value written here therefore
  ''' changes that shared constant object for every caller in the same request, not only for this
  ''' page. All three links must be non-Nothing, or the getter and setter fail.
  ''' </summary>
  Public Property IsSqlDataBase() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = (PropVal)
    End Set
  End Property

  Public Property DEF_FSOname() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = (PropVal)
    End Set
  End Property

  Public Property DEF_SQLserver() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = (PropVal)
    End Set
  End Property

  Public Property DEF_SQLdatabase() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = (PropVal)
    End Set
  End Property

  Public Property DEF_SQLusername() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' Like the other constant pass-throughs, this exposes the value as Object with a public setter.
  ''' The setter writes straight into the shared constant object, so reading it afterwards through
  ''' _System_Conn returns the new value.
  ''' </summary>
  Public Property DEF_SQLpassword() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = (PropVal)
    End Set
  End Property

  Public Property DEF_ShopDatabase() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = (PropVal)
    End Set
  End Property

  Public Property DEF_QShopWebKey() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = (PropVal)
    End Set
  End Property

  Public Property DEF_KeyID() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' This property and QShopWebCode1 are the only Shared members shown. They read no helper, so
  ''' they can be called without an instance and before HtmlShop_InitIncludeFiles. Each returns a
  ''' fixed literal, and neither has a setter.
  ''' </summary>
  Public Shared ReadOnly Property QShopWebCode0() As Object
    Get
      Return ""
    End Get
  End Property

  Public Shared ReadOnly Property QShopWebCode1() As Object
    Get
      Return ""
    End Get
  End Property

  ''' <summary>
  ''' From here on, the constant-backed pass-throughs resume with the same chained lookup as
  ''' DEF_KeyID above.
  ''' </summary>
  Public Property EnableSiteManageCode() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = (PropVal)
    End Set
  End Property

  Public Property SiteManageCode() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = (PropVal)
    End Set
  End Property

  Public Property weburl() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = (PropVal)
    End Set
  End Property

  Public Property HomePage() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = (PropVal)
    End Set
  End Property

  Public Property HTMLname() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = (PropVal)
    End Set
  End Property

  Public Property TemplateON() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = (PropVal)
    End Set
  End Property

  Public Property GradeName() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = (PropVal)
    End Set
  End Property

  Public Property PriceName() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = (PropVal)
    End Set
  End Property

  Public Property Magazine() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = (PropVal)
    End Set
  End Property

  Public Property Discount0() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = (PropVal)
    End Set
  End Property

  Public Property PriceNo0() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = (PropVal)
    End Set
  End Property

  Public Property PriceShow0() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = (PropVal)
    End Set
  End Property

  Public Property SP() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = (PropVal)
    End Set
  End Property

  Public Property epaymin() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = (PropVal)
    End Set
  End Property

  Public Property DepositOutMin() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' The payment-related values from here through alipay_partner are held in ASPX_System_Const like
  ''' the other settings. This page only passes them through and never reads them itself.
  ''' </summary>
  Public Property epay_key() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = (PropVal)
    End Set
  End Property

  Public Property epay_v_mid() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = (PropVal)
    End Set
  End Property

  Public Property alipay_key() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = (PropVal)
    End Set
  End Property

  Public Property alipay_email() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = (PropVal)
    End Set
  End Property

  Public Property alipay_yck() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = (PropVal)
    End Set
  End Property

  Public Property alipay_partner() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = (PropVal)
    End Set
  End Property

  Public Property HDFKcity() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = (PropVal)
    End Set
  End Property

  Public Property HDFKcityAll() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = (PropVal)
    End Set
  End Property

  Public Property lookpage() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = (PropVal)
    End Set
  End Property

  Public Property looknewspage() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = (PropVal)
    End Set
  End Property

  Public Property PnoNews() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = (PropVal)
    End Set
  End Property

  Public Property ClassSeoFolder() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = (PropVal)
    End Set
  End Property

  Public Property ProductFolder() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = (PropVal)
    End Set
  End Property

  Public Property NewFolder() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = (PropVal)
    End Set
  End Property

  Public Property OtherHtmlName() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = (PropVal)
    End Set
  End Property

  Public Property NewProHtmlName() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = (PropVal)
    End Set
  End Property

  Public Property ClassSeoISPY() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = (PropVal)
    End Set
  End Property

  Public Property ClassSeoOK() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = (PropVal)
    End Set
  End Property

  Public Property LookPic() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = (PropVal)
    End Set
  End Property

  Public Property LookPicture() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = (PropVal)
    End Set
  End Property

  Public Property OtherPicw() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = (PropVal)
    End Set
  End Property

  Public Property OtherPich() As Object 'by ASPX_System_Const
    Get
      Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' From here to DEF_tempCookies, each property goes through
  ''' ASPX_System_Conn.ASPX_System_SetCookies instead of the constant object. Those values therefore
  ''' live on the cookie helper that the connection helper owns, and they stop being reachable once
  ''' ASPX_System_Conn is released.
  ''' </summary>
  Public Property MyHost() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.MyHost = (PropVal)
    End Set
  End Property

  Public Property DEF_shopCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_CartCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_shopsession() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = (PropVal)
    End Set
  End Property

  Public Property DEF_CommendCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_HitCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_POPerCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_BrowseCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = (PropVal)
    End Set
  End Property

  Public Property servName() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.servName)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.servName = (PropVal)
    End Set
  End Property

  Public Property Csbefore() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' The admin-related cookie and session names are read and written here in the same way as the
  ''' shop ones. HtmlShop_Page_Init does not consult them before it writes to the database.
  ''' </summary>
  Public Property DEF_AdminCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = (PropVal)
    End Set
  End Property

  Public Property DEF_Adminsession() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = (PropVal)
    End Set
  End Property

  Public Property DEF_Adminrank() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = (PropVal)
    End Set
  End Property

  Public Property DEF_tempCookies() As Object 'by ASPX_System_SetCookies
    Get
      Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
    End Get
    Set(ByVal PropVal As Object)
      ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = (PropVal)
    End Set
  End Property

  ''' <summary>
  ''' Opens the connection held by _System_Conn. HtmlShop_Page_Init calls it before building a
  ''' command, because the command takes the conn property value at construction.
  ''' </summary>
  Public Sub OpenConn() 'by ASPX_System_Conn
    ASPX_System_Conn.OpenConn()
  End Sub

  ''' <summary>
  ''' Closes the connection through the same helper. HtmlShop_Page_Init calls it after the command
  ''' has run and before redirecting.
  ''' </summary>
  Public Sub CloseConn() 'by ASPX_System_Conn
    ASPX_System_Conn.CloseConn()
  End Sub

  ''' <summary>
  ''' From here to MessageError, each function forwards to ASPX_System_Conn.ASPX_System_Function and
  ''' returns its result unchanged. These functions have no As clause, so both their parameters and
  ''' their return values are typed Object.
  ''' </summary>
  Public Function CheckSytavexHtmlShop() 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop())
  End Function

  ''' <summary>
  ''' The parameters are declared ByRef and passed straight on, so if the target function also takes
  ''' them ByRef and assigns to them, the new value reaches the caller's own variable.
  ''' </summary>
  Public Function Checkfile(ByRef Filepath) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath))
  End Function

  Public Function ReadText(ByRef Fileurl, ByRef Charset) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset))
  End Function

  Public Function getEnglish(ByRef HtmlShop_Str) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str))
  End Function

  Public Function pinyin(ByRef chinese) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.pinyin(chinese))
  End Function

  Public Function ReplaceConstChar(ByRef strChar) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar))
  End Function

  Public Function getFileContents(ByRef strIncludeFile) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile))
  End Function

  Public Function setFileContents(ByRef strIncludeFile, ByRef text) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text))
  End Function

  Public Function opFileExist(ByRef strFilePathName) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName))
  End Function

  Public Function opPathExist(ByRef strFilePath) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath))
  End Function

  Public Function CreateTxtFile(ByRef strFilePathName) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName))
  End Function

  Public Function CreateDIR(ByRef LocalPath) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath))
  End Function

  Public Function getHTTPPage(ByRef Path) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path))
  End Function

  Public Function GetBody(ByRef url) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.GetBody(url))
  End Function

  Public Function BytesToBstr(ByRef body, ByRef Cset) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset))
  End Function

  Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile))
  End Function

  ''' <summary>
  ''' Five paging arguments are forwarded in the same order they arrive. Swapping page and pages at
  ''' a call site is not caught here, because every parameter is Object.
  ''' </summary>
  Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink))
  End Function

  Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink))
  End Function

  Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0))
  End Function

  Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID))
  End Function

  Public Function UpdateClassProNum() 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum())
  End Function

  Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg))
  End Function

  Public Function AutoConfirm(ByRef intDays) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays))
  End Function

  Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit))
  End Function

  Public Function JoinChar(ByRef strUrl) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl))
  End Function

  ''' <summary>
  ''' The arguments are forwarded in the order body, name, charset. This differs from
  ''' setFileContents above, which takes the file name first and the text second.
  ''' </summary>
  Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset))
  End Function

  Public Function MessageError(ByRef ErrorContent) 'by ASPX_System_Function
    Return (ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent))
  End Function

  ''' <summary>
  ''' From here to GetStr2D, the calls reach one level deeper, into
  ''' ASPX_System_Function.ASPX_System_FunctionGlobal, so they also depend on that nested helper
  ''' having been created during initialisation.
  ''' </summary>
  Public Function SafeRequest(ByRef ParaName, ByRef ParaType) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType))
  End Function

  Public Function FormatSQL(ByRef strChar) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar))
  End Function

  Public Function disHTMLEncode2(ByRef fString) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString))
  End Function

  Public Function HTMLEncode2(ByRef fString) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString))
  End Function

  Public Function dvHTMLEncode(ByRef fString) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString))
  End Function

  Public Function strGetTime(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate))
  End Function

  Public Function strGetDate(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate))
  End Function

  Public Function GetDateNum(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate))
  End Function

  Public Function strGetTimeM(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate))
  End Function

  Public Function strGetYM(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate))
  End Function

  Public Function strGetTimeHN(ByRef dDate) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate))
  End Function

  Public Function strGetTimeDHMS(ByRef intTimeS) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS))
  End Function

  Public Function GetRandNum(ByRef intNum) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum))
  End Function

  Public Function GetStrRandNum(ByRef intTotal, ByRef intNum) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum))
  End Function

  Public Function CreateSerial() 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial())
  End Function

  ''' <summary>
  ''' This function and DeSytavexKeyCode are separate forwards to the same helper. Each passes its
  ''' single argument on and returns what the helper returns, with no transformation on this page.
  ''' </summary>
  Public Function EnSunCode(ByRef strCryptThis) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis))
  End Function

  Public Function DeSytavexKeyCode(ByRef strEncrypted) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted))
  End Function

  Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend))
  End Function

  ''' <summary>
  ''' The table name, limit and field name go to the helper exactly as received. This page adds no
  ''' checking of its own before handing them on.
  ''' </summary>
  Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName))
  End Function

  Public Function GetAllSortID(ByRef intClassID) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID))
  End Function

  Public Function ReplaceGLable(ByRef strCode) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode))
  End Function

  Public Function GetGlobalSub(ByRef intNum) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum))
  End Function

  Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID))
  End Function

  Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo))
  End Function

  Public Function AbsoluteURL(ByRef strURL) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL))
  End Function

  Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX))
  End Function

  Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY) 'by ASPX_System_FunctionGlobal
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY))
  End Function

  ''' <summary>
  ''' This is the one forward into ASPX_System_FunctionSystem, a sibling of FunctionGlobal under
  ''' ASPX_System_Function.
  ''' </summary>
  Public Function GetAuctionRec(ByRef intAid, ByRef intNum) 'by ASPX_System_FunctionSystem
    Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum))
  End Function

  ''' <summary>
  ''' This is the only forward to ASPX_System_CheckAdmin, so it works even if the connection chain
  ''' is broken, as long as HtmlShop_InitIncludeFiles created the CheckAdmin helper.
  ''' </summary>
  Public Function ReplaceBadChar(ByRef strChar) 'by ASPX_System_CheckAdmin
    Return (ASPX_System_CheckAdmin.ReplaceBadChar(strChar))
  End Function

  ''' <summary>
  ''' Saves per Action for the comment id, then goes back to the comment list: Reply stores the
  ''' reply, Pass approves the comment (state 1), Del deletes it.
  ''' </summary>
  Public Sub HtmlShop_Page_Init()
    ' Declared without a type, cmd is an Object that stays Nothing unless one of the three cases
    ' matches. That makes the check below the single switch between running a statement and only
    ' redirecting.
    Dim cmd
    ' The action is read from Request.Form, which holds only the POST body, so an Action passed in
    ' the query string is ignored. A plain GET leaves this Nothing, no case matches, and the page
    ' just opens and closes the connection and redirects.
    HtmlShop_Action = Request.Form("Action")
    ' The connection is opened before the Select. Each MySqlCommand captures conn when it is
    ' constructed, and ExecuteNonQuery later needs that connection to be open.
    OpenConn()
    Select Case HtmlShop_Action
      Case "Reply"
        ' Setting ReplyTime with NOW() records the database server's clock rather than the web
        ' server's. Any earlier reply on the same row is overwritten, not appended to.
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Comment SET reply=@reply, ReplyTime=NOW() WHERE id=@id", conn)
      Case "Pass"
        ' Approval changes only the state column, so an existing reply and its time are left
        ' untouched. Posting Pass twice leaves state at 1.
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Comment SET state=1 WHERE id=@id", conn)
      Case "Del"
        ' The row is removed outright. A later Reply or Pass for the same id matches nothing and
        ' changes no row.
        cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Comment WHERE id=@id", conn)
    End Select
    ' Both parameters are added whatever the action is, so one block can serve all three
    ' statements. Pass and Del simply contain no @reply placeholder.
    If Not cmd Is Nothing Then
      ' Concatenating with an empty string turns a missing reply field, which arrives as Nothing,
      ' into an empty string, so the parameter value is always a String.
      cmd.Parameters.AddWithValue("@reply", Request.Form("reply") & "")
      ' Val reads the leading number from the posted text. For example, "42" gives 42, "42abc"
      ' gives 42, and "abc" gives 0. A non-numeric id therefore becomes 0, and the statement
      ' affects only a row whose id is 0. Val returns a Double, so "7" is sent as 7.0 and compared
      ' numerically against id.
      cmd.Parameters.AddWithValue("@id", Val(Request.Form("id")))
      ' ExecuteNonQuery returns the number of affected rows, and that count is discarded here. An
      ' id that matches nothing is therefore not reported to the user.
      cmd.ExecuteNonQuery()
    End If
    ' The connection is closed on every path that reaches this line, including when no action
    ' matched, because OpenConn ran unconditionally above.
    CloseConn()
    ' The redirect is the page's only output, so after posting, the browser loads the list with a
    ' GET; refreshing that list then does not resubmit the action. The target is a relative URL,
    ' resolved against the current page's folder.
    Response.Redirect("Comments.Aspx")
  End Sub

End Class
