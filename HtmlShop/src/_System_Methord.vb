Imports System.Web
Imports System.Web.UI

Partial Public Class _System_Methord
    Inherits Page


    ''' <summary>
    ''' Declared as Object so any page can be stored here. Page_Load sets it to Me, and
    ''' HtmlShop_InitIncludeFiles passes the same reference on to each helper.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object


    ''' <summary>
    ''' These are declared without a type, so they are Object and late-bound. i and j are fields,
    ''' not locals, so every method of the page shares them.
    ''' </summary>
    Public HtmlShop_Action, deliveryid, i, j, SytavexShopXML
    ''' <summary>
    ''' Shared and read-only. It can be read without an instance and before
    ''' HtmlShop_InitIncludeFiles, because it does not touch ASPX_System_Conn.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
        Get
            QShopWebCode0 = "2BBN-GB5J-UH7N"
        End Get
    End Property
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            QShopWebCode1 = ""
        End Get
    End Property
    ''' <summary>
    ''' Untyped fields, so each one holds whatever value is assigned to it, with no conversion.
    ''' </summary>
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Every instance property below is a pass-through. The getter reads from the helper object and
    ''' the setter writes back to it. No value is kept on the page, so any other code that reads
    ''' through the same helper sees a change at once.
    ''' </summary>
    Public Property conn()
    Get
        ' HtmlShop_Page_Init builds all its commands on this value and reads it only after calling
        ' OpenConn, so it gets whatever object the helper holds at that moment.
        conn = ASPX_System_Conn.conn
    End Get
    Set(value)
        ' Assigning conn replaces the object the helper holds, so later reads through the helper,
        ' such as the commands built in HtmlShop_Page_Init, get the new one.
        ASPX_System_Conn.conn = value
    End Set
   End Property 
   Public Property connstr()
    Get
        connstr = ASPX_System_Conn.connstr
    End Get
    Set(value)
        ASPX_System_Conn.connstr = value
    End Set
   End Property
   Public Property db()
    Get
        db = ASPX_System_Conn.db
    End Get
    Set(value)
        ASPX_System_Conn.db = value
    End Set
   End Property
   ''' <summary>
   ''' rs, rs1 and rs2 each live in one slot on the connection helper. Two routines that both use rs
   ''' overwrite each other's recordset, so nested loops need to use different slots.
   ''' </summary>
   Public Property rs()
    Get
        ' HtmlShop_Page_Init stores its delivery DataTable here and reads it back in its For Each,
        ' so the rows pass through the helper's slot between those two lines.
        rs = ASPX_System_Conn.rs
    End Get
    Set(value)
        ' For Each evaluates rs.Rows once at its start, so a loop already running keeps its table
        ' even if rs is set again; only the next read of rs sees the new value.
        ASPX_System_Conn.rs = value
    End Set
   End Property
   ''' <summary>
   ''' This is a second recordset slot beside rs. The delivery page uses only rs, so rs1 and rs2 are
   ''' left for a routine that runs inside a loop over rs.
   ''' </summary>
   Public Property rs1()
    Get
        rs1 = ASPX_System_Conn.rs1
    End Get
    Set(value)
        ASPX_System_Conn.rs1 = value
    End Set
   End Property
   Public Property rs2()
    Get
        rs2 = ASPX_System_Conn.rs2
    End Get
    Set(value)
        ASPX_System_Conn.rs2 = value
    End Set
   End Property
   ''' <summary>
   ''' The single shared sql slot is overwritten by the next routine that sets it. Read it back only
   ''' before calling other helpers.
   ''' </summary>
   Public Property sql()
    Get
        ' The page never assigns sql; HtmlShop_Page_Init keeps its commands in a local cmd, so it
        ' does not disturb this slot.
        sql = ASPX_System_Conn.sql
    End Get
    Set(value)
        ASPX_System_Conn.sql = value
    End Set
   End Property
   Public Property g_Key()
    Get
        g_Key = ASPX_System_Conn.g_Key
    End Get
    Set(value)
        ASPX_System_Conn.g_Key = value
    End Set
   End Property
   Public Property ProPrice()
    Get
        ProPrice = ASPX_System_Conn.ProPrice
    End Get
    Set(value)
        ASPX_System_Conn.ProPrice = value
    End Set
   End Property
   ''' <summary>
   ''' This property and the ones after it reach through ASPX_System_Function to ASPX_System_Const.
   ''' They fail if either of those objects is missing on the connection helper.
   ''' </summary>
   Public Property IsSqlDataBase()
    Get
        IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
   End Property
   Public Property DEF_FSOname()
    Get
        DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
    End Set
   End Property
   Public Property DEF_SQLserver()
    Get
        DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
   End Property
   Public Property DEF_SQLdatabase()
    Get
        DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
   End Property
   Public Property DEF_SQLusername()
    Get
        DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
   End Property
   Public Property DEF_SQLpassword()
    Get
        DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
   End Property
   Public Property DEF_ShopDatabase()
    Get
        DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
   End Property
   Public Property DEF_QShopWebKey()
    Get
        DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
    End Set
   End Property
   Public Property DEF_KeyID()
    Get
        DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
    End Set
   End Property
   Public Property EnableSiteManageCode()
    Get
        EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
    End Set
   End Property
   Public Property SiteManageCode()
    Get
        SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
    End Set
   End Property
   Public Property weburl()
    Get
        weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
   End Property
   Public Property HomePage()
    Get
        ' When this page is the host object of _System_HtmlFunction, IndexHtml reads HomePage by
        ' name through late binding as the file name of the home page, so renaming this property
        ' fails there only at run time.
        HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
    End Set
   End Property
   Public Property HTMLname()
    Get
        ' With this page as host, the generator in _System_HtmlFunction reads HTMLname once per
        ' RowsHtml call and appends it to every file name: prefix "class", id 7 and HTMLname
        ' ".html" give class7.html.
        HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
    End Set
   End Property
   Public Property TemplateON()
    Get
        TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
    End Set
   End Property
   Public Property GradeName()
    Get
        GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
    End Set
   End Property
   Public Property PriceName()
    Get
        PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
    End Set
   End Property
   Public Property Magazine()
    Get
        Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
    End Set
   End Property
   Public Property Discount0()
    Get
        Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
    End Set
   End Property
   Public Property PriceNo0()
    Get
        PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
    End Set
   End Property
   Public Property PriceShow0()
    Get
        PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
    End Set
   End Property
   Public Property SP()
    Get
        ' HtmlShop_Page_Init writes this value into the fee column header of the delivery table.
        SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
    End Set
   End Property
   Public Property epaymin()
    Get
        epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
    End Set
   End Property
   Public Property DepositOutMin()
    Get
        DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
    End Set
   End Property
   Public Property epay_key()
    Get
        epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
    End Set
   End Property
   Public Property epay_v_mid()
    Get
        epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
    End Set
   End Property
   Public Property alipay_key()
    Get
        alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
    End Set
   End Property
   Public Property alipay_email()
    Get
        alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
    End Set
   End Property
   Public Property alipay_yck()
    Get
        alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
    End Set
   End Property
   Public Property alipay_partner()
    Get
        alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
    End Set
   End Property
   Public Property HDFKcity()
    Get
        HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
    End Set
   End Property
   Public Property HDFKcityAll()
    Get
        HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
    End Set
   End Property
   Public Property lookpage()
    Get
        lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
    End Set
   End Property
   Public Property looknewspage()
    Get
        looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
    End Set
   End Property
   Public Property PnoNews()
    Get
        PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
    End Set
   End Property
   Public Property ClassSeoFolder()
    Get
        ' The generator's category methods read this folder late-bound and add "/" after it, so a
        ' value of "class" with id 7 yields class/7 plus HTMLname.
        ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
    End Set
   End Property
   Public Property ProductFolder()
    Get
        ' The generator's ProductIDHtml reads this late-bound by name when this page is its host,
        ' so renaming it breaks that call at run time, not at compile time.
        ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
    End Set
   End Property
   Public Property NewFolder()
    Get
        ' Both news generators in _System_HtmlFunction write into this one folder; news pages and
        ' news category pages differ only in the file-name prefix, NewProHtmlName for news and
        ' "class" for categories.
        NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
    End Set
   End Property
   Public Property OtherHtmlName()
    Get
        OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
    End Set
   End Property
   Public Property NewProHtmlName()
    Get
        ' Used as the file-name prefix of news pages: a prefix of "n", newsid 12 and an HTMLname
        ' of ".html" give n12.html.
        NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
    End Set
   End Property
   Public Property ClassSeoISPY()
    Get
        ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
    End Set
   End Property
   Public Property ClassSeoOK()
    Get
        ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
    End Set
   End Property
   Public Property LookPic()
    Get
        LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
    End Set
   End Property
   Public Property LookPicture()
    Get
        LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
    End Set
   End Property
   Public Property OtherPicw()
    Get
        OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
    End Set
   End Property
   Public Property OtherPich()
    Get
        OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
    End Set
   End Property
   ''' <summary>
   ''' The cookie and session names from here down come from ASPX_System_SetCookies, not from the
   ''' constants object. Their lifetime follows the connection helper.
   ''' </summary>
   Public Property MyHost()
    Get
        MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
    End Set
   End Property
   Public Property DEF_shopCookies()
    Get
        DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
    End Set
   End Property
   Public Property DEF_CartCookies()
    Get
        DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
    End Set
   End Property
   Public Property DEF_shopsession()
    Get
        DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
    End Set
   End Property
   Public Property DEF_CommendCookies()
    Get
        DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
    End Set
   End Property
   Public Property DEF_HitCookies()
    Get
        DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
    End Set
   End Property
   Public Property DEF_POPerCookies()
    Get
        DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
    End Set
   End Property
   Public Property DEF_BrowseCookies()
    Get
        DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
    End Set
   End Property
   Public Property servName()
    Get
        servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.servName = value
    End Set
   End Property
   Public Property Csbefore()
    Get
        Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
    End Set
   End Property
   Public Property DEF_AdminCookies()
    Get
        DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
    End Set
   End Property
   Public Property DEF_Adminsession()
    Get
        DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
    End Set
   End Property
   Public Property DEF_Adminrank()
    Get
        DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
    End Set
   End Property
   Public Property DEF_tempCookies()
    Get
        DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
    End Get
    Set(value)
        ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
    End Set
   End Property
    '打开数据库连接
    Sub OpenConn()
        ' HtmlShop_Page_Init calls this before it reads the form. The OpenConn of
        ' _System_HtmlFunction also reaches this method late-bound when this page is its host
        ' object.
        Call ASPX_System_Conn.OpenConn()
    End Sub

    '关闭数据库连接
    Sub CloseConn()
        ' HtmlShop_Page_Init calls this before MessageError on each failed check, and again once
        ' the listing rows are loaded.
        Call ASPX_System_Conn.CloseConn()
    End Sub

    '检验建站密码
    Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    '检查文件或者目录是否存在
    Function Checkfile(ByRef Filepath)
        ' Filepath is ByRef here and is passed on as a variable, so if the helper's parameter is
        ' ByRef too, a change it makes reaches the caller's variable.
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function

    '读取文本
    Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function

    '汉字转英文
    Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function

    '汉字转拼音
    Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    '过滤危险字符
    Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function

    'ASP版本中的
    Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function

    'ASP版本中的
    Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    '检查文件是否存在
    Function opFileExist(ByRef strFilePathName)
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    '检查路径是否存在
    Function opPathExist(ByRef strFilePath)
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function

    '创建文件
    Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function

    '函数名：CreateDIR
    '作  用：创建文件夹
    '参  数：FolderPath ---- 文件夹路径
    '返回值：True,False
    '创建文件夹
    Function CreateDIR(ByRef LocalPath)
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function

    'ASP版本中的
    Function getHTTPPage(ByRef Path)
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    '获取目标文件
    Function GetBody(ByRef url)
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    ''' <summary>
    ''' Passes body and the character set name straight through. The result depends on what
    ''' ASPX_System_Function does with them.
    ''' </summary>
    Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    '生成静态的首页
    Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function

    'ASP版本中的
    Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function

    'ASP版本中的
    Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    '生成下拉列表中的类别选项
    '参数：(strSname：标记名称,intSelID：默认ID,strDispID0：排除的栏目)
    Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    'ASP版本中的
    Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function

    '刷新商品类别的商品数量
    Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    ''' <summary>
    ''' Returns the helper's result unchanged.
    ''' </summary>
    Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    '自动确认发货的天数
    '会员订购后多少天系统自动确认为已收货
    Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    '函数名：ShowPage
    '作  用：显示“上一页 下一页”之类的信息
    '参  数：Sfilename  ----文件名
    '       totalnumber ----记录总数
    '       MaxPerPage  ----每页数
    '返回值：返回上一页 下一页的信息
    '      ： Call ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    ''' <summary>
    ''' Forwards the URL to the helper as it is.
    ''' </summary>
    Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    '函文件保存函数
    Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    ''' <summary>
    ''' Returns the helper's result unchanged.
    ''' </summary>
    Function MessageError(ByRef ErrorContent)
        ' HtmlShop_Page_Init passes its validation texts here right after closing the connection.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    '获取参数
    '用法:SafeRequest("action",0)
    '为防止注入对传入的参数进行检索，是否含有特殊字符，type为0代表要检查,为1代表不检查，请自己加
    Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init does not use this; it reads Request.Form directly.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    ''' <summary>
    ''' Goes through ASPX_System_FunctionGlobal, one level below ASPX_System_Function. The same path
    ''' is used by every wrapper that follows.
    ''' </summary>
    Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    ''' <summary>
    ''' Forwards to the helper in ASPX_System_FunctionGlobal without changing the input.
    ''' </summary>
    Function disHTMLEncode2(ByRef fString)

        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Function HTMLEncode2(ByRef fString)
        ' The delivery table does not use this wrapper; it encodes names with Server.HtmlEncode.
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function

    ''' <summary>
    ''' Forwards to the helper in ASPX_System_FunctionGlobal without changing the input.
    ''' </summary>
    Function dvHTMLEncode(ByRef fString)

        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function

    ''' <summary>
    ''' The date wrappers here pass dDate through as given. Any formatting or validation happens in
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Function strGetTime(ByRef dDate)
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function

    Function GetDateNum(ByRef dDate)
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function

    Function strGetTimeM(ByRef dDate)
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function

    Function strGetYM(ByRef dDate)

        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function

    Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function

    ''' <summary>
    ''' Takes a time value in intTimeS and hands it on unchanged.
    ''' </summary>
    Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function

    ''' <summary>
    ''' Forwards intNum unchanged to the helper.
    ''' </summary>
    Function GetRandNum(ByRef intNum)
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function

    ''' <summary>
    ''' Forwards intTotal and intNum unchanged to the helper.
    ''' </summary>
    Function GetStrRandNum(ByRef intTotal, ByRef intNum)

        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function

    ''' <summary>
    ''' Takes no arguments. Every call goes to the helper's CreateSerial.
    ''' </summary>
    Function CreateSerial()
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    ''' <summary>
    ''' Forwards the string to the helper unchanged.
    ''' </summary>
    Function EnSunCode(ByRef strCryptThis)
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    ''' <summary>
    ''' Forwards the string to the helper unchanged.
    ''' </summary>
    Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    ''' <summary>
    ''' Forwards the text, length and ending unchanged to the helper.
    ''' </summary>
    Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)

        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    ''' <summary>
    ''' The table name, condition and field name are passed through as given.
    ''' </summary>
    Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    ''' <summary>
    ''' Forwards the class ID unchanged to the helper.
    ''' </summary>
    Function GetAllSortID(ByRef intClassID)
        ' The generator's ProductIDHtml binds this result as @id in FIND_IN_SET(classid, @id), so
        ' it is matched as a comma-separated list: "3,5,9" selects products of classes 3, 5 and 9.
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    ''' <summary>
    ''' Forwards the code string unchanged to the helper.
    ''' </summary>
    Function ReplaceGLable(ByRef strCode)

        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function

    ''' <summary>
    ''' Forwards intNum unchanged to the helper.
    ''' </summary>
    Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    ''' <summary>
    ''' Forwards all three arguments unchanged.
    ''' </summary>
    Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)

        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    '二级域名,搜索优化
    Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)

        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    '函数名：ReplaceBadChar
    '处理表单提交的引号和有危险的字符
    '参数：strChar   ----需过滤的字符串
    Function ReplaceBadChar(ByRef strChar)
        ' This is the only wrapper that goes through ASPX_System_CheckAdmin instead of
        ' ASPX_System_Conn. It needs that helper to be initialised too.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    '补全链接地址
    Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    ''' <summary>
    ''' Forwards all arguments unchanged to the helper.
    ''' </summary>
    Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    ''' <summary>
    ''' Forwards all arguments unchanged to the helper.
    ''' </summary>
    Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' Goes through ASPX_System_FunctionSystem, not ASPX_System_FunctionGlobal.
    ''' </summary>
    Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function


	''' <summary>
	''' Both fields stay Nothing until HtmlShop_InitIncludeFiles runs. Every wrapper property and
	''' function below goes through one of them, so using any of them earlier throws
	''' NullReferenceException.
	''' </summary>
	Public ASPX_System_Conn As HtmlShop._System_Conn
	''' <summary>
	''' It gets the same host reference as ASPX_System_Conn, so both helpers reach back to this one
	''' page.
	''' </summary>
	Public ASPX_System_CheckAdmin As HtmlShop._System_CheckAdmin
    ' Include 函数。
    '初始化调用的INCLUDE文件类
    Sub HtmlShop_InitIncludeFiles()
		' A new helper is created on each call, and from then on the page reads conn, rs and the
		' settings only from the new object.
		ASPX_System_Conn = New HtmlShop._System_Conn()
		' The host is copied in before the helper's own HtmlShop_InitIncludeFiles runs, so that
		' call can already reach this page through it.
		ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_Conn.HtmlShop_InitIncludeFiles()
		' CheckAdmin is built after Conn, so its initialisation can already read through the
		' wrappers on this page that go via ASPX_System_Conn.
		ASPX_System_CheckAdmin = New HtmlShop._System_CheckAdmin()
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub 
	
    '销毁调用的INCLUDE文件类
    Sub HtmlShop_UnloadIncludeFiles()
		' Each helper's own unload runs before its field is cleared. Calling this before
		' HtmlShop_InitIncludeFiles, or twice in a row, throws NullReferenceException because the
		' field is already Nothing.
		ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
		ASPX_System_Conn = Nothing
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin = Nothing
	End Sub 




    ''' <summary>
    ''' Runs on every request. The host reference must be set before the helpers are built, because
    ''' HtmlShop_InitIncludeFiles copies it into each helper. HtmlShop_Page_Init comes last so it
    ''' can already use the wrappers.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Put user code to initialize the page here
        HtmlShop_Host_Class_Object = Me
        ' Load fires on every request, postbacks included, so each request starts with newly built
        ' helpers.
        HtmlShop_InitIncludeFiles()
        ' HtmlShop_Page_Init writes the whole HTML response itself with Response.Write.
        HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' The delivery ways (HtmlShop_Delivery): add, change and delete per Action; each needs a name
    ''' and a numeric fee.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd starts as Nothing and gets a value only in the Select Case below; Nothing there
        ' means no change is made.
        Dim k, cmd, mName, mFee
        ' The connection is opened before validation, which is why each failed check below closes
        ' it before reporting.
        OpenConn()
        ' A field that was not posted gives Nothing, which matches none of the Case values, so a
        ' plain visit only shows the list.
        HtmlShop_Action = Request.Form("Action")
        deliveryid = Request.Form("deliveryid")
        ' Trim of a missing field gives an empty string, so an absent name counts as empty and
        ' fails the Add and Modify check.
        mName = Trim(Request.Form("DeliveryName"))
        mFee = Trim(Request.Form("DeliveryFee"))
        ' Del skips these checks because its form posts only the id, with no name or fee.
        If HtmlShop_Action = "Add" Or HtmlShop_Action = "Modify" Then
            ' Both statements after Then belong to the single-line If, so CloseConn and
            ' MessageError run only when the name is empty.
            If mName = "" Then CloseConn() : MessageError("请填写配送方式名称。")
            ' IsNumeric rejects "" and "abc" but accepts "12.5" and "1e3", which Val turns into
            ' 12.5 and 1000 below.
            If Not IsNumeric(mFee) Then CloseConn() : MessageError("运费必须是数字。")
        End If
        Select Case HtmlShop_Action
            Case "Add"
                ' The name and fee are bound as the parameters @name and @fee, so a quote in the
                ' name does not end the SQL string.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Delivery (DeliveryName, DeliveryFee) VALUES (@name, @fee)", conn)
            Case "Modify"
                ' Modify targets the single row whose deliveryid came from the hidden field of
                ' that row's form.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Delivery SET DeliveryName=@name, DeliveryFee=@fee WHERE deliveryid=@id", conn)
            Case "Del"
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Delivery WHERE deliveryid=@id", conn)
        End Select
        ' An unknown Action, or none at all, leaves cmd as Nothing and goes straight to the
        ' listing.
        If Not cmd Is Nothing Then
            ' All three parameters are added whatever the command; the Add SQL names no @id, and
            ' the Del SQL names only @id.
            cmd.Parameters.AddWithValue("@name", mName)
            ' Val reads the leading number of the text, so "12.5" gives 12.5; for Add and Modify
            ' the IsNumeric check above has already passed.
            cmd.Parameters.AddWithValue("@fee", Val(mFee))
            ' Val turns the posted id text into a number: "7" gives 7, and "7abc" also gives 7.
            cmd.Parameters.AddWithValue("@id", Val(deliveryid))
            ' The change runs before the list is read, so the table below already shows it.
            cmd.ExecuteNonQuery()
        End If
        ' cmd is reused for the listing, ordered by id so the rows keep the same order between
        ' visits.
        cmd = New MySqlConnector.MySqlCommand("SELECT deliveryid, DeliveryName, DeliveryFee FROM HtmlShop_Delivery ORDER BY deliveryid", conn)
        rs = New System.Data.DataTable()
        ' All rows are copied into the DataTable here, so the loop below works with no open reader
        ' or connection.
        rs.Load(cmd.ExecuteReader())
        ' The connection is closed before any HTML is written, as soon as the rows are in memory.
        CloseConn()
        Response.Write("<html><head><meta charset=""utf-8""><title>配送方式</title></head><body><h3>配送方式</h3><table border=""1""><tr><th>名称 / 运费（" & SP & "）</th><th>删除</th></tr>")
        ' Each k is a DataRow and is read by column name.
        For Each k In rs.Rows
            ' Each row gets two forms that post back to this page: Modify carries the id in a
            ' hidden field with the name and fee editable, and Del carries only the id. The name
            ' goes through Server.HtmlEncode so quotes or angle brackets in it do not end the
            ' value attribute.
            Response.Write("<tr><td><form method=""post"" action=""_System_Methord.aspx""><input type=""hidden"" name=""Action"" value=""Modify""><input type=""hidden"" name=""deliveryid"" value=""" & k("deliveryid") & """>" & _
                "<input name=""DeliveryName"" value=""" & Server.HtmlEncode(k("DeliveryName")) & """> <input name=""DeliveryFee"" value=""" & k("DeliveryFee") & """ size=""8""> <input type=""submit"" value=""修改""></form></td>" & _
                "<td><form method=""post"" action=""_System_Methord.aspx""><input type=""hidden"" name=""Action"" value=""Del""><input type=""hidden"" name=""deliveryid"" value=""" & k("deliveryid") & """><input type=""submit"" value=""删除""></form></td></tr>")
        Next
        ' The add form posts Action Add with the fee field preset to 0, so leaving the fee as it
        ' is still passes the IsNumeric check.
        Response.Write("</table><h4>添加配送方式</h4><form method=""post"" action=""_System_Methord.aspx""><input type=""hidden"" name=""Action"" value=""Add"">" & _
            "名称 <input name=""DeliveryName""> 运费 <input name=""DeliveryFee"" value=""0"" size=""8""> <input type=""submit"" value=""添加""></form></body></html>")
    End Sub

End Class
