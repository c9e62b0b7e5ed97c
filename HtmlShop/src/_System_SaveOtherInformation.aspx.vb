Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_SaveOtherInformation
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared, so it can be read through the class name without a page instance. With no As clause
    ''' the property type is Object.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            ' Assigning to the property's own name inside its getter sets the value the getter
            ' returns; this does not call the property again, so the getter has no recursion.
            QShopWebCode0 = ""
        End Get
    End Property
    ''' <summary>
    ''' Same shape as QShopWebCode0 with its own getter, so changing one does not affect the other.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            ' Because the property is Shared and reads no instance field, it can be read before
            ' Page_Load runs and before either helper exists, unlike the instance forwarders
            ' below.
            QShopWebCode1 = ""
        End Get
    End Property
    ''' <summary>
    ''' Page_Load sets this to the page itself, and HtmlShop_InitIncludeFiles then copies it into
    ''' each helper, so it must be assigned before that call. These fields are declared without a
    ''' type, so they are Object and member access on them is late-bound.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' HtmlShop_Page_Init fills this on every request from the posted Action field only. It stays
    ''' Nothing when the field is absent, and the save branch and the saved notice both test it
    ''' against "Save".
    ''' </summary>
    Public HtmlShop_Action
    ''' <summary>
    ''' HtmlShop_Page_Init fills this from the request, trimmed, on every load. The same value keys
    ''' the insert, picks which stored text to show, and is written back into the form's name box,
    ''' so one value ties the three steps together.
    ''' </summary>
    Public Name
    Public SytavexShopXML

    ''' <summary>
    ''' These are plain fields held on the page itself. Unlike the properties below, assigning them
    ''' does not write into ASPX_System_Conn.
    ''' </summary>
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Created in HtmlShop_InitIncludeFiles and set to Nothing in HtmlShop_UnloadIncludeFiles.
    ''' Every forwarding property and function below dereferences it. Outside that window they throw
    ''' NullReferenceException instead of returning a default.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn

    ''' <summary>
    ''' This property has no storage of its own: get and set go straight to ASPX_System_Conn. A
    ''' value assigned through the page is exactly what the helper reads, and a change made by the
    ''' helper is what the page returns. The same holds for every property down to ProPrice.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to both MySqlCommand constructors. Because the
            ' property is typed Object, the constructor overload is chosen at run time, so the
            ' helper's conn must then hold a MySqlConnection, and it must be open before the
            ' commands execute.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' No code in this page reads connstr for itself. It only relays the value to the helper, so
    ''' any effect of setting it depends on what the helper does with its own field.
    ''' </summary>
    Public Property connstr()
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db()
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init assigns a DataTable through this setter. After the page runs, the
    ''' helper's rs field holds that table, and the later loop reads the same table back through the
    ''' getter.
    ''' </summary>
    Public Property rs()
        Get
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2()
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    Public Property sql()
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key()
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice()
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' From here to OtherPich the target is two levels down,
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. Both intermediate objects must
    ''' exist when the property is touched. A set writes into that const object, so every reader
    ''' going through the same object sees the new value.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            ' The chain has three hops. If ASPX_System_Function or ASPX_System_Const is Nothing, a
            ' get or set throws NullReferenceException even though ASPX_System_Conn itself exists.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property DEF_FSOname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property epaymin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    Public Property lookpage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property ClassSeoFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' From MyHost to DEF_tempCookies the properties forward to
    ''' ASPX_System_Conn.ASPX_System_SetCookies rather than the const object. Writes pass through
    ''' the same way.
    ''' </summary>
    Public Property MyHost()
        Get
            ' A NullReferenceException here points at ASPX_System_SetCookies, a different branch
            ' of the helper from the const-backed properties above. One group can work while the
            ' other fails.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property DEF_AdminCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property

    ''' <summary>
    ''' The page keeps no connection of its own. OpenConn acts on the helper, and the conn property
    ''' reads that same helper field.
    ''' </summary>
    Sub OpenConn()
        ' HtmlShop_Page_Init calls this once, before the optional insert and the list query. Both
        ' commands then share the single connection the helper holds.
        ASPX_System_Conn.OpenConn()
    End Sub

    ''' <summary>
    ''' Closes the connection held by ASPX_System_Conn, the same object that conn reads and writes.
    ''' </summary>
    Sub CloseConn()
        ' In HtmlShop_Page_Init this runs only after DataTable.Load has copied every row. The rows
        ' are still readable from rs after the connection closes.
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' Each function from here on passes its arguments unchanged and returns the helper's result.
    ''' Parameters are ByRef and handed on ByRef. If a helper assigns to its parameter, the caller's
    ''' own variable changes too, so pass a copy when the original must stay intact. With no
    ''' declared types, parameters and results are Object and the calls are late-bound.
    ''' </summary>
    Function CheckSytavexHtmlShop()
        ' This call takes no arguments, so the ByRef write-back described above cannot occur. The
        ' result is returned unchanged as Object.
        Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    Function Checkfile(ByRef Filepath)
        Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    Function ReadText(ByRef Fileurl, ByRef Charset)
        ' When a caller passes a property of this page, such as rs, to a ByRef parameter, VB
        ' copies the value in and calls the property's setter after the call returns. A change the
        ' helper makes therefore lands in ASPX_System_Conn through that setter. A literal or an
        ' expression is passed as a temporary copy, so nothing is written back.
        Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    Function getEnglish(ByRef HtmlShop_Str)
        Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Function pinyin(ByRef chinese)
        Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Function ReplaceConstChar(ByRef strChar)
        Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    Function getFileContents(ByRef strIncludeFile)
        Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    Function setFileContents(ByRef strIncludeFile, ByRef text)
        ' Both arguments are ByRef. Passing a page field such as Name directly would let the
        ' helper overwrite that field, and HtmlShop_Page_Init reuses Name for the form afterwards.
        Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    Function opFileExist(ByRef strFilePathName)
        Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    Function opPathExist(ByRef strFilePath)
        Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    Function CreateTxtFile(ByRef strFilePathName)
        Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    Function CreateDIR(ByRef LocalPath)
        Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    Function getHTTPPage(ByRef Path)
        Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Function GetBody(ByRef url)
        Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Function BytesToBstr(ByRef body, ByRef Cset)
        Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' Five ByRef arguments are forwarded in the same order. Swapping two arguments of the same
        ' shape is not caught at compile time, because every parameter is untyped Object.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    Function UpdateClassProNum()
        Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    Function AutoConfirm(ByRef intDays)
        Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' Six positional ByRef arguments pass straight through. The order must match the helper's
        ' own parameter list, since late binding matches arguments by position, not by meaning.
        Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Function JoinChar(ByRef strUrl)
        Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init calls this when a save arrives with an empty name. Whatever the
        ' helper does with the message is its own behaviour, and this forwarder only returns its
        ' result.
        Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From SafeRequest to GetStr2D the calls go one level deeper, to ASPX_System_FunctionGlobal.
    ''' That object must be reachable from ASPX_System_Function when they are called.
    ''' </summary>
    Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init reads Request and Request.Form directly and does not go through this
        ' function. Changing this function therefore does not change how that page reads Name,
        ' Action or Content.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    Function FormatSQL(ByRef strChar)
        ' The two queries in HtmlShop_Page_Init bind their values as @name and @content
        ' parameters. Their text does not pass through this function.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Function disHTMLEncode2(ByRef fString)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Function HTMLEncode2(ByRef fString)
        ' HtmlShop_Page_Init encodes its output with Server.HtmlEncode instead, so changes to this
        ' helper do not alter that page's markup.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    Function dvHTMLEncode(ByRef fString)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    Function strGetTime(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Function strGetDate(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Function GetDateNum(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Function strGetTimeM(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Function strGetYM(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Function strGetTimeHN(ByRef dDate)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    Function strGetTimeDHMS(ByRef intTimeS)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    Function GetRandNum(ByRef intNum)
        ' The count is forwarded ByRef like every other argument. A variable passed here could be
        ' changed by the helper.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function

    Function CreateSerial()
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Function EnSunCode(ByRef strCryptThis)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    Function DeSytavexKeyCode(ByRef strEncrypted)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' The table name, the limit and the field name are relayed as given. This page adds no
        ' checking or quoting of its own before the helper receives them.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    Function GetAllSortID(ByRef intClassID)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Function ReplaceGLable(ByRef strCode)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    Function GetGlobalSub(ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Function AbsoluteURL(ByRef strURL)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' This is the only forwarder that targets ASPX_System_FunctionSystem.
    ''' </summary>
    Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' A failure here points at ASPX_System_FunctionSystem. The FunctionGlobal forwarders above
        ' can keep working at the same time.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' Unlike every other forwarder, this one goes to ASPX_System_CheckAdmin. It depends on the
    ''' second helper having been created, not just ASPX_System_Conn.
    ''' </summary>
    Function ReplaceBadChar(ByRef strChar)
        ' This forwarder does not go through ASPX_System_Conn, so it still works if that field is
        ' Nothing, as long as ASPX_System_CheckAdmin has been created.
        Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' Created after ASPX_System_Conn in HtmlShop_InitIncludeFiles and set to Nothing in
    ''' HtmlShop_UnloadIncludeFiles. ReplaceBadChar only works between those two calls.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Builds the two helpers in a fixed order. Each one receives the host object before its own
    ''' HtmlShop_InitIncludeFiles runs, so that init already sees the host. Calling this a second
    ''' time replaces both helpers with new ones, and the old ones are not unloaded first.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

        ' Conn is created and initialised in full before CheckAdmin exists. If Conn's init reached
        ' back into the host, ReplaceBadChar would still throw at that point, while the Conn-based
        ' forwarders would already work by the time CheckAdmin's init runs.
        ASPX_System_Conn = New _System_Conn
        ' The host is copied by value of the reference at this moment. If
        ' HtmlShop_Host_Class_Object were still Nothing, as before Page_Load sets it, the helper
        ' would receive Nothing and changing the field later would not update it.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' The old CheckAdmin reference, if any, is replaced without its unload running, so this
        ' method is meant to run once per page instance.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Precondition: HtmlShop_InitIncludeFiles has run. Each helper is unloaded before its
    ''' reference is dropped. Calling this before init, or a second time, throws
    ''' NullReferenceException on the first line.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

        ' Conn is unloaded and dropped before CheckAdmin's unload starts. Any host member reached
        ' from CheckAdmin's unload through ASPX_System_Conn would find it Nothing.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ' CheckAdmin is unloaded second. ReplaceBadChar keeps working until the next line clears
        ' the reference.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    ''' <summary>
    ''' Handles Me.Load without checking IsPostBack, so it runs on every request, postbacks
    ''' included. The order matters: the host object is set first, then both helpers are built, and
    ''' only then is HtmlShop_Page_Init called, so that method can use any forwarding member of this
    ''' page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' This must come before HtmlShop_InitIncludeFiles, which copies this value into each
        ' helper as it builds them.
        HtmlShop_Host_Class_Object = Me

        ' ASP.NET creates a new page instance for each request, so both helpers are built fresh
        ' for every request and are not shared between requests.
        Call HtmlShop_InitIncludeFiles()
        ' Both helpers exist by this point, so the forwarding members can be used from here on.
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' The shop's other information texts (about us, help, ...): the form of the text Name, which
    ''' Action Save stores, and the names already saved, to open.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' All three variables are Object. cmd holds the insert command and then the select command
        ' in turn. content starts empty and picks up the stored text, and k walks rs.Rows, so
        ' k("Name") is a late-bound DataRow indexer call.
        Dim cmd, content, k
        ' Request("Name") searches the query string, the form, the cookies and the server
        ' variables, so the name can come from a list link or from the posted form. A missing key
        ' gives Nothing, which Trim turns into "". For example, ?Name=%20Help%20 yields "Help".
        Name = Trim(Request("Name"))
        ' Only the form collection is read, so a link such as ?Action=Save does not trigger a
        ' save. A missing field leaves Nothing, which compares unequal to "Save".
        HtmlShop_Action = Request.Form("Action")
        ' A single open connection serves both the optional insert and the list query that
        ' follows.
        OpenConn()
        ' The hidden Action field in this page's own form sends "Save", so every submit of that
        ' form takes this branch.
        If HtmlShop_Action = "Save" Then
            ' In a single-line If, every statement after Then, colon-separated, belongs to the
            ' Then part. Both CloseConn and MessageError run only for an empty name, and neither
            ' runs for a non-empty one.
            If Name = "" Then CloseConn() : MessageError("请填写信息名称。")
            ' The statement inserts a row, or updates it, in one round trip. When Name collides
            ' with a unique or primary key, MySQL updates Content on the existing row instead of
            ' raising an error. Without such a key, every save inserts another row. @content
            ' appears twice, and one parameter value fills both places.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_OtherInformation (Name, Content) VALUES (@name, @content) ON DUPLICATE KEY UPDATE Content=@content", conn)
            ' AddWithValue infers the database type from the runtime value. Name always holds a
            ' String here, because Trim returns a String.
            cmd.Parameters.AddWithValue("@name", Name)
            ' Appending "" turns a missing Content field, which is Nothing, into an empty String,
            ' so the stored value is never NULL. A POST without a Content field saves an empty
            ' text under the name.
            cmd.Parameters.AddWithValue("@content", Request.Form("Content") & "")
            ' The affected-row count that ExecuteNonQuery returns is discarded, so a save gives no
            ' feedback on whether a row was inserted or updated.
            cmd.ExecuteNonQuery()
        End If
        ' This query runs on every request, saved or not. A row saved just above therefore already
        ' shows up in the list built below. The rows come back sorted by Name under the column's
        ' collation.
        cmd = New MySqlConnector.MySqlCommand("SELECT Name, Content FROM HtmlShop_OtherInformation ORDER BY Name", conn)
        ' rs is the forwarding property, so this new table is stored in ASPX_System_Conn.rs,
        ' replacing whatever that field held before.
        rs = New System.Data.DataTable()
        ' Load copies every row into memory before CloseConn runs. The loop below therefore works
        ' on the table alone, not on the open reader.
        rs.Load(cmd.ExecuteReader())
        CloseConn()
        ' content stays "" unless a listed name matches Name, so a new or unknown name opens with
        ' an empty text box.
        content = ""
        ' The whole page is built with Response.Write. Every request value and database value
        ' written below passes through Server.HtmlEncode, or through Server.UrlEncode for the link
        ' targets.
        Response.Write("<html><head><meta charset=""utf-8""><title>其它信息</title></head><body><h3>其它信息</h3><p>")
        ' Each stored row becomes one link. With no rows, the paragraph stays empty and only the
        ' form follows.
        For Each k In rs.Rows
            ' UrlEncode keeps the whole name as one query value. For example, "Help & FAQ" becomes
            ' Name=Help+%26+FAQ, which Request("Name") decodes back to "Help & FAQ" on the next
            ' load. HtmlEncode then shows that name as text in the link.
            Response.Write("<a href=""_System_SaveOtherInformation.aspx?Name=" & Server.UrlEncode(k("Name")) & """>" & Server.HtmlEncode(k("Name")) & "</a> ")
            ' The comparison ignores case, so ?Name=help opens the row stored as "Help". The loop
            ' never exits early, so if two rows differ only by case, the later one in ORDER BY
            ' order supplies the content.
            If LCase(k("Name")) = LCase(Name) Then content = k("Content")
        Next
        ' The notice appears only after a save. By the time this line runs, the list above already
        ' contains the saved name.
        If HtmlShop_Action = "Save" Then Response.Write("</p><p>" & Server.HtmlEncode(Name) & " 已保存。")
        ' The form posts back to this page with Action=Save, and the name box is prefilled with
        ' the current Name. Opening an entry, editing it and submitting therefore saves under the
        ' same name. HtmlEncode inside the textarea lets the browser show and post the original
        ' text, so stored "<b>" is written as &lt;b&gt; and comes back as "<b>".
        Response.Write("</p><form method=""post"" action=""_System_SaveOtherInformation.aspx""><input type=""hidden"" name=""Action"" value=""Save"">" & _
            "<p>名称 <input name=""Name"" value=""" & Server.HtmlEncode(Name) & """></p><p><textarea name=""Content"" rows=""15"" cols=""80"">" & Server.HtmlEncode(content) & "</textarea></p><p><input type=""submit"" value=""保存""></p></form></body></html>")
    End Sub

End Class
