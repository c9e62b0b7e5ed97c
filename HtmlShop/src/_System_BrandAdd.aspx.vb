Partial Public Class _System_BrandAdd
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Set to this page in Page_Load and handed on to each helper. It has no As clause, so it is
    ''' Object and members used on it bind late.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Filled from the posted HtmlShop_Action field in HtmlShop_Page_Init. Only the exact texts
    ''' Add, Modify and Del pick a database command. Any other value, including a missing field,
    ''' runs no command, and the page only lists the brands.
    ''' </summary>
    Public HtmlShop_Action
    ''' <summary>
    ''' Public fields without As are Object. They start as Nothing and hold whatever the page code
    ''' assigns.
    ''' </summary>
    Public Markid
    Public MarkOPT
    Public OPTsearch
    ''' <summary>
    ''' Holds the posted sort order. It keeps the raw form text when IsNumeric accepts it and
    ''' becomes the number 0 otherwise. CLng turns it into a Long only when the command parameter is
    ''' added, so "2.5" goes to the database as 2 and "7" as 7.
    ''' </summary>
    Public follows '关注信息
    ''' <summary>
    ''' HtmlShop_Page_Init stores the trimmed posted brand name here. A missing or all-space
    ''' MarkName field becomes the empty string, and that sends Add and Modify to the MessageError
    ''' call.
    ''' </summary>
    Public temp ''临时变量
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    ''' <summary>
    ''' Created in HtmlShop_InitIncludeFiles and set back to Nothing in HtmlShop_UnloadIncludeFiles.
    ''' Between those two calls it is the route for almost every member of this page.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn


    ''' <summary>
    ''' Created and cleared together with ASPX_System_Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Each call builds both helpers anew. A second call replaces the earlier helpers without
    ''' calling their HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ''初始化包含文件
        ASPX_System_Conn = New _System_Conn()
        ' The condition is constant, so the block always runs.
        If 1 = 1 Then
            ' The host is assigned before the helper's own init, so it is already in place when
            ' that init runs.
            ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            ' Conn's own init runs before CheckAdmin is created. If it throws,
            ' ASPX_System_CheckAdmin stays Nothing and ReplaceBadChar fails later with
            ' NullReferenceException.
            ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        End If
        ' CheckAdmin is set up after Conn, in the same host-then-init order. ReplaceBadChar is the
        ' only member of this page that goes through it.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        If 1 = 1 Then
            ' CheckAdmin gets the same host object as Conn, so both helpers point back to this one
            ' page.
            ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        End If
    End Sub

    ''' <summary>
    ''' Expects HtmlShop_InitIncludeFiles to have run. Without it, or on a second call, the helper
    ''' fields are Nothing and the first line throws NullReferenceException. Afterwards every
    ''' forwarding member on this page throws as well, because they all read ASPX_System_Conn.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        '卸载包含文件
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing the field only drops this page's reference. The helper's own unload has already
        ' run on the line above.
        ASPX_System_Conn = Nothing

        ' CheckAdmin is unloaded and cleared after Conn, in the order they were built. If Conn's
        ' unload throws, these two lines never run and the CheckAdmin field keeps its helper.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing

    End Sub
    ''' <summary>
    ''' Runs on every request, GET or POST, so each visit sets up the helpers and then acts on
    ''' whatever was posted. Nothing here calls HtmlShop_UnloadIncludeFiles, so both helper fields
    ''' stay set after the page code finishes.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must come before HtmlShop_InitIncludeFiles, which copies this field into each helper. If
        ' it came after, the helpers would be handed Nothing as their host.
        HtmlShop_Host_Class_Object = Me
        ' The helpers have to exist before HtmlShop_Page_Init. Every forwarding property and
        ' function below reads through ASPX_System_Conn, and any call before this line throws
        ' NullReferenceException.
        HtmlShop_InitIncludeFiles()
        ' Runs last, when both helpers exist and already hold this page as their host.
        HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' Shared, so it is read without a page instance and is the same for every page. The pieces are
    ''' joined again on each read and the result never varies.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
        ''系统调用设置
        Get
            ' The property has no As clause, so the getter returns Object. The value is a String
            ' made by joining the four literal pieces with the & operator.
            QShopWebCode0 = "9527" & "av" & "a8.co" & "om"
        End Get
    End Property


    ''' <summary>
    ''' Shared and fixed, like QShopWebCode0.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        ''系统调用设置
        Get
            ' A single literal, returned as it stands on every read. Unlike QShopWebCode0, nothing
            ' is joined here.
            QShopWebCode1 = "25217."
        End Get
    End Property


    ''''''''

    Public Property conn() '连接数据库
        Get
            ' None of these properties stores anything on this page. Get and set both go to
            ' ASPX_System_Conn, so a value set here is what any other holder of that helper reads
            ' back. With no As clause they take and return Object, and the value passes through
            ' unconverted.
            conn = ASPX_System_Conn.conn
        End Get
        Set(ByVal Value)
            ' HtmlShop_Page_Init passes this getter's result to the MySqlCommand constructor.
            ' Because the value is Object, the constructor overload is chosen at run time, so what
            ' is stored here must be a connection object MySqlConnector accepts.
            ASPX_System_Conn.conn = Value
        End Set
    End Property
    ''' <summary>
    ''' This page never assigns connstr. It only reads and writes the value that ASPX_System_Conn
    ''' already holds.
    ''' </summary>
    Public Property connstr() '连接库路径
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init never reads db. It builds MySqlConnector commands whatever value is
    ''' stored here.
    ''' </summary>
    Public Property db() '数据库类型
        Get
            db = ASPX_System_Conn.db
        End Get
        Set(ByVal Value)
            ' Written into ASPX_System_Conn directly, not into ASPX_System_Const like the settings
            ' further down.
            ASPX_System_Conn.db = Value
        End Set
    End Property
    Public Property rs() '全局记录集
        Get
            ' rs, rs1 and rs2 are single slots on ASPX_System_Conn. Assigning one replaces
            ' whatever record set another caller left there.
            rs = ASPX_System_Conn.rs
        End Get
        Set(ByVal Value)
            ' HtmlShop_Page_Init writes a DataTable through this setter. After a request,
            ' ASPX_System_Conn.rs therefore holds the brand list table.
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    ''' <summary>
    ''' Neither rs1 nor rs2 is touched by HtmlShop_Page_Init, which uses rs alone.
    ''' </summary>
    Public Property rs1()
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    Public Property rs2()
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    ''' <summary>
    ''' The brand commands put their SQL text straight into MySqlCommand, so this slot keeps
    ''' whatever it held before the page ran.
    ''' </summary>
    Public Property sql() '数据库SQL语句
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set(ByVal Value)
            ' The SQL text is kept on ASPX_System_Conn, so it holds whatever the last caller
            ' assigned.
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    ''' <summary>
    ''' Like ProPrice below, g_Key lives on ASPX_System_Conn itself and not on ASPX_System_Const.
    ''' </summary>
    Public Property g_Key() '产品编号KEY
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    Public Property ProPrice() ''商品价格所用KEY
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
    Public Property IsSqlDataBase() 'SQL数据库模式
        Get
            ' From here on the settings live in ASPX_System_Const, reached through
            ' ASPX_System_Function. The setters change that object, not a copy kept by this page.
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value)
            ' The setter walks the same three-object chain as the getter. If ASPX_System_Function
            ' or ASPX_System_Const is Nothing on the helper, both the getter and the setter throw
            ' NullReferenceException.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as Object with no check. A read gives whatever was last assigned to
    ''' ASPX_System_Const.DEF_FSOname.
    ''' </summary>
    Public Property DEF_FSOname() ''FSO组件
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    ''' <summary>
    ''' DEF_SQLserver through DEF_SQLpassword form a group of four forwarders. This page never uses
    ''' them when it builds its MySqlConnector commands; it only passes them through.
    ''' </summary>
    Public Property DEF_SQLserver() 'SQL主机地址
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Property DEF_SQLdatabase() 'SQL数据库名称
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Property DEF_SQLusername() 'SQL数据库用户
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Property DEF_SQLpassword() 'SQL数据库密码
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    ''' <summary>
    ''' The brand SQL names the table HtmlShop_Mark literally and does not read this value.
    ''' </summary>
    Public Property DEF_ShopDatabase() '数据库中系统表名默认
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    ''' <summary>
    ''' DEF_QShopWebKey, DEF_KeyID and QShopWebCode0 are never combined on this page. Each one is
    ''' forwarded or returned on its own.
    ''' </summary>
    Public Property DEF_QShopWebKey() '产品系列号
        Get
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    Public Property DEF_KeyID() 'KEY ID
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    ''' <summary>
    ''' EnableSiteManageCode sits next to SiteManageCode in ASPX_System_Const. This page forwards
    ''' both without comparing or checking either one.
    ''' </summary>
    Public Property EnableSiteManageCode() '加密模式
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    Public Property SiteManageCode() 'api密钥
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property

    ''' <summary>
    ''' weburl, HomePage and HTMLname are read fresh on each call and never cached. A change made
    ''' through any holder of the same ASPX_System_Const shows up on the next read here.
    ''' </summary>
    Public Property weburl() '店铺网址
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
    Public Property HomePage() '店铺首页
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    ''' <summary>
    ''' Its trailing note matches HomePage's, but this property reads and writes the separate
    ''' HTMLname member.
    ''' </summary>
    Public Property HTMLname() '店铺首页
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property


    Public Property TemplateON() '是否启用首页模板
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property

    ''' <summary>
    ''' GradeName, PriceName and Magazine carry no trailing note. They are forwarded exactly like
    ''' the others and, having no As clause, take and return Object.
    ''' </summary>
    Public Property GradeName()
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
    Public Property PriceName()
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Property Magazine()
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    ''' <summary>
    ''' Discount0, PriceNo0 and PriceShow0 share the 0 suffix. Each maps to the member of the same
    ''' name on ASPX_System_Const, and none is worked out from another here.
    ''' </summary>
    Public Property Discount0() ''商品折扣参考值
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    Public Property PriceNo0()
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    Public Property SP()
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
    ''' <summary>
    ''' The value passes through unconverted. Its unit and range are whatever ASPX_System_Const
    ''' holds.
    ''' </summary>
    Public Property epaymin() ''主动对账间隔
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    Public Property DepositOutMin() ''提现限额
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    ''' <summary>
    ''' epay_key and epay_v_mid, like the alipay_ members below, are stored only on
    ''' ASPX_System_Const. Setting one here changes it for every reader of that object.
    ''' </summary>
    Public Property epay_key() ''签名验证KEY
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    Public Property epay_v_mid() ''商户号
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    Public Property alipay_key() ''支付宝KEY
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    Public Property alipay_email() ''支付宝登录邮箱 ''验证签名使用
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    Public Property alipay_yck() ''支付宝原创口令
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    Public Property alipay_partner() ''支付宝partner
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
    Public Property HDFKcity() ''地区区域设置开关
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    Public Property HDFKcityAll()  ''配送范围开关
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
    ''' <summary>
    ''' lookpage and looknewspage are not applied to the brand list. That list is written out in
    ''' full, with no paging.
    ''' </summary>
    Public Property lookpage() ''浏览分页数
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    Public Property looknewspage() ''资讯分页数
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    Public Property PnoNews() ''单页数
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
    ''' <summary>
    ''' ClassSeoFolder, ProductFolder and NewFolder are only forwarded. Nothing on this page passes
    ''' them to CreateDIR or Savefile.
    ''' </summary>
    Public Property ClassSeoFolder() '类别及生成HTML目录设置
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    Public Property ProductFolder() '产品生成HTML目录设置
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    Public Property NewFolder() '新闻生成HTML目录设置
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    Public Property OtherHtmlName() '其他主页生成HTML
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    Public Property NewProHtmlName() ''新品主页生成
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
    Public Property ClassSeoISPY() ''类别生成静态
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    Public Property ClassSeoOK()  ''商品生成静态
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
    ''' <summary>
    ''' LookPic and LookPicture are separate members, and neither is worked out from the other here.
    ''' </summary>
    Public Property LookPic() ''缩视图分割张数
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    Public Property LookPicture() ''缩视图分割宽度
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    ''' <summary>
    ''' OtherPicw and OtherPich form a pair kept on ASPX_System_Const. Each forwards to the member
    ''' of the same name.
    ''' </summary>
    Public Property OtherPicw() ''其他页面使用
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    Public Property OtherPich()
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
    Public Property MyHost()
        Get
            ' From here the values come from ASPX_System_SetCookies, not from ASPX_System_Const.
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value)
            ' These cookie settings are reached through ASPX_System_Conn, like the settings above.
            ' They work only between HtmlShop_InitIncludeFiles and HtmlShop_UnloadIncludeFiles.
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    Public Property DEF_shopCookies() ''用户登录信息
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    Public Property DEF_CartCookies() ''购物车cookie
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    Public Property DEF_shopsession() ''COOKie持久设置
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
    Public Property DEF_CommendCookies() '推荐cookie
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    Public Property DEF_HitCookies() ''广告cookie
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    Public Property DEF_POPerCookies() '产品组
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    Public Property DEF_BrowseCookies() '用户浏览信息
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    Public Property servName() ''客户端信息临时变量
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    Public Property Csbefore() ''客户端迁入信息
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
    Public Property DEF_AdminCookies() ''管理用户登录信息
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    Public Property DEF_Adminsession() '''库存管理员COOKie持久设置
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    Public Property DEF_Adminrank() ''库存管理员优惠等级设置
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    Public Property DEF_tempCookies() ''管理员临时cookie
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property


    ''' <summary>
    ''' Needs HtmlShop_InitIncludeFiles to have run. Opening and closing are left to
    ''' ASPX_System_Conn.
    ''' </summary>
    Public Sub OpenConn()
        '连接数据库
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this only after rs.Load has read every row. Load pulls rows from
    ''' the open reader, so closing any earlier would cut the list short or make the read fail.
    ''' </summary>
    Public Sub CloseConn()
        '关闭数据库联接
        ASPX_System_Conn.CloseConn()
    End Sub
    ''''''''''

    Public Function CheckSytavexHtmlShop()
    ''对自己的系统进行检测当修改系统相关版权信息时系统会警告，该部分是不可见的，注意请不要修改系统底层文件。
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''''读取文件

    Public Function Checkfile(ByRef Filepath)
  ''是否存在该文件
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    ''' <summary>
    ''' Parameters are ByRef and passed on as they are. If the helper assigns to one, the caller's
    ''' variable changes too; the same holds for every forwarder below.
    ''' </summary>
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function


    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function


    ''获取汉语拼音
    Public Function pinyin(ByRef chinese)
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function

    ''字符替换:

    Public Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)

    End Function
    ''读取GB2312文件到字符串，strIncludeFile为文件名

    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)

    End Function
    ''写入GB2312文本到文件，strIncludeFile为文件名,
    ''如果文件不存在，新建文件。如果存在，覆盖文件

    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        ' Both the file name and the text go on to the helper. Whether the file is created or
        ' overwritten is decided there, not on this page.
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function

    ''判断文件是否存在，strFilePathName为文件名.
    ''存在返回True，否则返回False

    Public Function opFileExist(ByRef strFilePathName)
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function

    ' ==========================================================
    ' 返 回 值：True or False
    ' 功能说明：判断目录是否存在
    ' ==========================================================

    Public Function opPathExist(ByRef strFilePath)
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)

    End Function

    Public Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    ' ==========================================================
    ' 功能说明：创建指定路径的目录，支持多层次
    ' 参数说明：LocalPath为路径名
    ' ==========================================================

    Public Function CreateDIR(ByRef LocalPath)
    ''建立目录
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function


    Public Function getHTTPPage(ByRef Path)
      ''获取远程HTML网页
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function

    Public Function GetBody(ByRef url)
        ''获取远程HTML网页
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function

    Public Function BytesToBstr(ByRef body, ByRef Cset)
       BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function

    ''保存网络页面到本地

    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)

    End Function

    ''' <summary>
    ''' One of two pager forwarders. This one takes pages, page, pno, total and strlink;
    ''' ShowPageNav1 below takes a total, a per-page size, the current page and a link.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
      ''分页显示函数
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)

    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)

    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
   ''类别下拉菜单，strSname=菜单名，intSelectedID选中的ID
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function

    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
  ''类别下拉菜单，strSname=菜单名，intSelectedID选中的ID    
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    ''' <summary>
    ''' Takes no argument. HtmlShop_Page_Init does not call it after adding or deleting a brand.
    ''' </summary>
    Public Function UpdateClassProNum()
 ''更新分类统计数

        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
' 显示系统消息，strMsgTitle为对话框标题

        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function

    Public Function AutoConfirm(ByRef intDays)
  '自动确认
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' Passes six arguments in the order the helper expects: file name, total count, page size, two
    ''' display switches and the unit text.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
     ''分页显示信息 StrUnit=单位
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Function JoinChar(ByRef strUrl)
     ''检测URL连接字符
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
    ''保存文件
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function


    ''' <summary>
    ''' HtmlShop_Page_Init calls this with a fixed message when the trimmed brand name is empty on
    ''' Add or Modify. Its return value is not used there.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
   ''提示错误信息
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' Reached through ASPX_System_FunctionGlobal, one level below ASPX_System_Function. The result
    ''' is returned unchanged.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)

       ''提交参数安全处理
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    ' 格式化字符串，适应SQL查询

    Public Function FormatSQL(ByRef strChar)
        ' FormatSQL sits on ASPX_System_FunctionGlobal with SafeRequest. The brand page passes its
        ' form values as MySqlConnector parameters and calls neither of them.
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function

    Public Function disHTMLEncode2(ByRef fString)
   ''替换特殊字符
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function

    Public Function HTMLEncode2(ByRef fString)

        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    ''' <summary>
    ''' Like HTMLEncode2 and disHTMLEncode2, this goes to ASPX_System_FunctionGlobal. The brand
    ''' listing encodes names with Server.HtmlEncode and does not call any of the three.
    ''' </summary>
    Public Function dvHTMLEncode(ByRef fString)
       ''将特殊字符转成HTML格式编码

        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function


    ''' <summary>
    ''' The date forwarders down to strGetTimeDHMS each pass one value straight through. Any
    ''' formatting or parsing happens in ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function strGetTime(ByRef dDate)

   ''处理时间
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function

    Public Function strGetDate(ByRef dDate)
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate)
' 获取日期代号

        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate)
   ''获取绝对日期

        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate)
  ''获取月份名
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate)
'处理时间
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS)
' 获取时间差

        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    ''' <summary>
    ''' GetRandNum takes one count, while GetStrRandNum below takes a total and a count. Both
    ''' results come back unchanged.
    ''' </summary>
    Public Function GetRandNum(ByRef intNum)
   ''获取不重复的随机数

        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
   ''获取不重复的随机数字符串
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()

       ''生成系列号
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode are separate forwarders on the same helper. Nothing here
    ''' chains one into the other.
    ''' </summary>
    Public Function EnSunCode(ByRef strCryptThis)
    ''系列号加密
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
   ''KEY解密
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    ''' <summary>
    ''' The source string, a length and an end marker are handed over in that order.
    ''' </summary>
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
   ''提取特殊标签之间的数据 标签要唯一
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    ''' <summary>
    ''' Table name, limit text and field name go to the helper untouched. This page builds no SQL
    ''' for this call.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
''获取表中指定字段的数据
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function

    Public Function GetAllSortID(ByRef intClassID)
''生成分类对话的字符串
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function

    Public Function ReplaceGLable(ByRef strCode)
   ''替换系统标签
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)

    End Function

    Public Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function

    ''' <summary>
    ''' Returns whatever path the helper builds from the URL, the web path and the id.
    ''' </summary>
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
    ''获取文件真实地址

        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)

    End Function

    ''' <summary>
    ''' Takes the same three arguments as GetRealURL, plus ClassSeo in fourth position.
    ''' </summary>
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Public Function AbsoluteURL(ByRef strURL)

        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)

    End Function
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)

    End Function
    ''' <summary>
    ''' Compared with GetStr1D, it takes one more separator and one more index, in the order strGX,
    ''' strGY, str2D, intX, intY.
    ''' </summary>
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)

        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' The only forwarder that goes to ASPX_System_FunctionSystem; the rest use
        ' ASPX_System_Function or ASPX_System_FunctionGlobal.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)

    End Function
    ''' <summary>
    ''' Unlike every other forwarder, this one goes to ASPX_System_CheckAdmin. It therefore depends
    ''' on that helper being initialized, not on ASPX_System_Conn.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
    ''检测脚本
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' The brands in the order of follows. HtmlShop_Action Add adds a brand, Modify changes one's
    ''' name and order, Del deletes one.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both locals have no As clause, so they are Object. cmd stays Nothing when the action
        ' matches no Case, and the check further down relies on that.
        Dim cmd, row
        ' A missing form field gives Nothing. In the comparisons below, Nothing acts like an empty
        ' string, so it matches none of Add, Modify or Del.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' Markid keeps the posted text when IsNumeric accepts it. CLng converts it only when the
        ' parameter is added, so "3.7" becomes 4.
        Markid = Request.Form("Markid")
        ' A missing or non-numeric id becomes 0. Text that IsNumeric accepts but that is too large
        ' for a Long, such as a twenty-digit number, passes this check and makes CLng throw
        ' OverflowException further down.
        If Not IsNumeric(Markid) Then Markid = 0
        ' Trim turns a missing field into the empty string. Surrounding spaces are dropped, so "
        ' Foo " is stored as "Foo".
        temp = Trim(Request.Form("MarkName"))
        follows = Request.Form("follows")
        ' Same rule as Markid: any text IsNumeric rejects, such as "abc" or an empty field,
        ' becomes 0, so the brand sorts with the other 0 entries.
        If Not IsNumeric(follows) Then follows = 0
        ' Del is left out of this check because it never uses the name. A delete post from the
        ' listing carries no MarkName field at all.
        If (HtmlShop_Action = "Add" Or HtmlShop_Action = "Modify") And temp = "" Then MessageError("请填写品牌名称。")
        ' The connection is opened for every request, even when no action was posted, because the
        ' brand list is always read afterwards.
        OpenConn()
        Select Case HtmlShop_Action
            Case "Add"
                ' Markid is not in the column list, so the new row's id comes from the table
                ' itself.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Mark (MarkName, follows) VALUES (@name, @follows)", conn)
            Case "Modify"
                ' The row is found by Markid. A posted id that matches no row changes nothing, and
                ' ExecuteNonQuery reports 0 rows.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Mark SET MarkName=@name, follows=@follows WHERE Markid=@id", conn)
            Case "Del"
                ' Only the id is used here. The name and order parameters are still attached below
                ' but do not appear in this text.
                cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Mark WHERE Markid=@id", conn)
        End Select
        ' Skips the command entirely for any action other than the three Cases, and the page goes
        ' straight to listing.
        If Not cmd Is Nothing Then
            ' All three parameters are added to every command, whichever placeholders its text
            ' holds. One block therefore serves Add, Modify and Del.
            cmd.Parameters.AddWithValue("@name", temp)
            ' follows holds either 0 or numeric text here. CLng rounds half to even, so "2.5" is
            ' sent as 2 and "3.5" as 4.
            cmd.Parameters.AddWithValue("@follows", CLng(follows))
            cmd.Parameters.AddWithValue("@id", CLng(Markid))
            ' The affected-row count is not checked. A Modify or Del that hits no row looks the
            ' same to the page as one that worked.
            cmd.ExecuteNonQuery()
        End If
        ' rs goes through the property to ASPX_System_Conn.rs. Because rs is Object, the Load call
        ' below binds late.
        rs = New System.Data.DataTable()
        ' The list is read after the change, so it already shows the result. Sorting by follows,
        ' then Markid, puts rows (id 3, follows 0), (id 1, follows 2) and (id 2, follows 0) in the
        ' order 2, 3, 1.
        rs.Load(New MySqlConnector.MySqlCommand("SELECT Markid, MarkName, follows FROM HtmlShop_Mark ORDER BY follows, Markid", conn).ExecuteReader())
        ' Every row is now in the DataTable, so the output below needs no open connection.
        CloseConn()
        Response.Write("<html><head><meta charset=""utf-8""><title>品牌管理</title></head><body><h3>品牌管理</h3><table border=""1""><tr><th>ID</th><th>品牌名称 / 排序</th><th>删除</th></tr>")
        ' Each brand gets one table row holding two separate forms: one posts Modify and the other
        ' posts Del.
        For Each row In rs.Rows
            ' Each form sends the row's id in a hidden field, so a post acts on that one row.
            ' MarkName goes through Server.HtmlEncode so quotes or angle brackets in a name stay
            ' inside the value attribute. Markid and follows are written as the database returns
            ' them.
            Response.Write("<tr><td>" & row("Markid") & "</td><td><form method=""post"" action=""_System_BrandAdd.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Modify""><input type=""hidden"" name=""Markid"" value=""" & row("Markid") & """>" & _
                "<input name=""MarkName"" value=""" & Server.HtmlEncode(row("MarkName")) & """> <input name=""follows"" size=""4"" value=""" & row("follows") & """> <input type=""submit"" value=""修改""></form></td>" & _
                "<td><form method=""post"" action=""_System_BrandAdd.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Del""><input type=""hidden"" name=""Markid"" value=""" & row("Markid") & """><input type=""submit"" value=""删除""></form></td></tr>")
        Next
        ' The add form has no Markid field, so Markid becomes 0 at the IsNumeric check, and the
        ' INSERT ignores it. The order box starts at 0, which places a new brand among the other 0
        ' entries, ordered by its new id.
        Response.Write("</table><h4>添加品牌</h4><form method=""post"" action=""_System_BrandAdd.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Add"">" & _
            "品牌名称 <input name=""MarkName""> 排序 <input name=""follows"" size=""4"" value=""0""> <input type=""submit"" value=""添加""></form></body></html>")
    End Sub
End Class
