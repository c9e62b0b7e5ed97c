Imports System.Web.UI
Imports System.Web.UI.WebControls


Public Partial Class _System_SaveCategory
    Inherits System.Web.UI.Page


'->类定义变量
  Public HtmlShop_Host_Class_Object
  ''' <summary>
  ''' Like every member here declared without As, this is an Object, and its members are resolved
  ''' late at run time.
  ''' </summary>
  Public HtmlShop_Action
  '################################################################################
  '# 特殊的Web页面变量，不能采用基类定义，在此处声明的好处是提高执行效率，但能要点时间编写代码。
  Public categoryid
  Public html
  '################################################################################


  '================================================================
  '过程：HtmlShop_InitIncludeFiles
  '作用：模拟ASP中的class_initialize事件
  '入口：none
  '返回：none
  '================================================================
  Public Sub HtmlShop_InitIncludeFiles()
  '###############################################################
  '将来自主执行一些非table的类
    ASPX_System_Conn=New _System_Conn()
    ' Each helper receives the host reference before its own HtmlShop_InitIncludeFiles runs, so
    ' the value is already in place during that call.
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()
    ASPX_System_CheckAdmin=New _System_CheckAdmin()
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object 
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    ' HtmlConfig is the helper behind htmll, CreateFolder and ReplaceBadChar further down.
    ASPX_System_HtmlConfig=New _System_HtmlConfig()
    ASPX_System_HtmlConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object 
    ASPX_System_HtmlConfig.HtmlShop_InitIncludeFiles()
  End Sub

  '================================================================
  '过程：HtmlShop_UnloadIncludeFiles
  '作用：模拟ASP中的class_Terminate事件
  '入口：none
  '返回：none
  '================================================================
  Public Sub HtmlShop_UnloadIncludeFiles()
    ' Each helper's own unload runs before its field is cleared, because swapping a pair would
    ' call the method on Nothing. Calling this sub twice, or before HtmlShop_InitIncludeFiles,
    ' throws a NullReferenceException for the same reason.
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = Nothing
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = Nothing
    ASPX_System_HtmlConfig.HtmlShop_UnloadIncludeFiles()
    ASPX_System_HtmlConfig = Nothing
  End Sub

  '----------------------------------------------------------------------

'->Web页面变量

 Public SortID
 ''' <summary>
 ''' Page-level state shared by the page logic. These are untyped Object fields and start as Nothing
 ''' until something assigns them.
 ''' </summary>
 Public ClassSeo
  Public ClassTotal
  Public ClassPageCount
 Public objFSO
 Public SytavexShopXML

 Public AdminUserName
  Public AdminLoginCount
 Public AdminUserFlag 
 Public AdminLoginCode
 
 Public fso
 ''' <summary>
 ''' Set by HtmlShop_Page_Init to the folder built from ClassSeoFolder and the category's ClassSeo,
 ''' then passed to CreateFolder. It keeps that value for the rest of the request and stays Nothing
 ''' when ClassSeo ends up empty.
 ''' </summary>
 Public SeoClassFolder
 
 ''' <summary>
 ''' These three fields stay Nothing until HtmlShop_InitIncludeFiles runs. ASP.NET creates a new
 ''' page instance for each request, so Page_Load builds fresh helpers every time.
 ''' </summary>
 Public ASPX_System_Conn As _System_Conn
 Public ASPX_System_CheckAdmin As _System_CheckAdmin
 Public ASPX_System_HtmlConfig As _System_HtmlConfig


'=================================================================
'->下面实现Page_Load
'---------------------------------

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
      ' The helpers copy this reference in HtmlShop_InitIncludeFiles, so it has to be set before
      ' that call. Without it, every helper would receive Nothing as its host.
      HtmlShop_Host_Class_Object = Me
      ' This builds the helper objects that every pass-through property and function below
      ' dereferences. Touching any of those members before this call throws a
      ' NullReferenceException, because the helper fields are still Nothing.
      Call HtmlShop_InitIncludeFiles()

        ' This runs only after the helpers exist, so the page logic can reach conn, the settings
        ' and the file routines through the members of this class.
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Because this is Shared, it can be read without a page instance and carries no per-request
    ''' state.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0
        Get
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property QShopWebCode1
        Get
            Return ""
        End Get
    End Property

#Region "属性转其他类属性"
    ''' <summary>
    ''' No property in this region stores anything in the page. Get and set go straight to the
    ''' helper, so a value written here is what other code reading the same helper sees, and the
    ''' reverse.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to every MySqlCommand it builds. After
            ' OpenConn, the helper's conn must therefore be a connection that MySqlCommand
            ' accepts.
            Return ASPX_System_Conn.conn
        End Get
        Set(value)
            ASPX_System_Conn.conn = value
        End Set
    End Property
    Public Property connstr()
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(value)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db()
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(value)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 belong to ASPX_System_Conn, so assigning one here replaces the helper's
    ''' member rather than a page copy.
    ''' </summary>
    Public Property rs()
        Get
            ' HtmlShop_Page_Init stores a new DataTable here holding the current category row,
            ' then reads ParentID, ParentStr and Depth back through this getter from rs.Rows(0).
            ' The move step depends on getting back the same object that was assigned.
            Return ASPX_System_Conn.rs
        End Get
        Set(value)
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1()
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(value)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2()
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(value)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    Public Property sql()
        Get
            ' Writing sql here changes the helper's member that other code using ASPX_System_Conn
            ' reads. HtmlShop_Page_Init does not go through it, because it builds each statement
            ' in its own MySqlCommand.
            Return ASPX_System_Conn.sql
        End Get
        Set(value)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    Public Property g_Key()
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(value)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice()
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(value)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' From here on, the settings sit two levels down in
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. Both getter and setter throw a
    ''' NullReferenceException if either intermediate object is Nothing.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property

    '系统配置上
    Public Property DEF_FSOname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    '价格参数
    Public Property GradeName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    Public Property epaymin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    '支付宝
    Public Property alipay_key()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    '前端分页数设置
    Public Property lookpage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    Public Property PnoNews()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    '生成目录设置
    Public Property ClassSeoFolder()
        Get
            ' Read once per save as the base folder under which a category's ClassSeo folder is
            ' made.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ProductFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            ' HtmlShop_Page_Init compares this with the string 1. Only when they match does an
            ' empty posted ClassSeo fall back to the pinyin of the category name.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property LookPic()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich()
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    ''' <summary>
    ''' Cookie names come from ASPX_System_Conn.ASPX_System_SetCookies, a different object from
    ''' ASPX_System_Const, although both are reached through the same Conn helper.
    ''' </summary>
    Public Property [MyHost]
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.[MyHost]
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.[MyHost] = value
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    '购物车标识名称 购物车
    Public Property DEF_CartCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    '会员登录标识名称 会员信息
    Public Property DEF_shopsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    '推荐标识名称  用于推荐 存放推荐人信息
    Public Property DEF_CommendCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    '浏览历史记录名称 bwls
    Public Property DEF_HitCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    '收藏记录名称 sc_pos
    Public Property DEF_POPerCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    '浏览记录名称  从这里浏览过
    Public Property DEF_BrowseCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    '连接名称
    Public Property servName()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    '系统在Cookies中使用的名称
    Public Property DEF_AdminCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property
#End Region
#Region ""
    ''' <summary>
    ''' OpenConn and CloseConn act on ASPX_System_Conn, the same helper that owns the conn property
    ''' above.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this once before its first query. Each of its paths that
        ' reaches MessageError or ShowActionMsg calls CloseConn first.
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' Each function here passes its arguments on unchanged and returns the helper's result. The
    ''' parameters are declared ByRef, so the caller's variable is bound to the parameter rather
    ''' than copied.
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
        ' HtmlShop_Page_Init passes the posted ClassSeo through here before storing it or using it
        ' as a folder name. The pinyin fallback runs only when this result is empty.
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
        ' Supplies a ClassSeo built from the category name when the filtered posted value is empty
        ' and ClassSeoISPY is 1.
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
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    ''' <summary>
    ''' ShowPageNav and ShowPageNav1 take their arguments in different orders. ShowPageNav starts
    ''' with the page count and current page, while ShowPageNav1 starts with the total item count
    ''' and the number per page.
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
        ' HtmlShop_Page_Init calls this after a delete and after a save, once the class rows for
        ' the request are final, so the counts come from the updated tree.
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ' HtmlShop_Page_Init calls this after CloseConn and then writes the closing body and html
        ' tags itself.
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
        ' In HtmlShop_Page_Init every call sits right after CloseConn on the same line, so the
        ' connection is closed before the error text is produced.
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest and the routines after it sit one level deeper, in ASPX_System_FunctionGlobal
    ''' under ASPX_System_Function.
    ''' </summary>
    Public Function [SafeRequest](ByRef ParaName, ByRef ParaType)
        [SafeRequest] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.[SafeRequest](ParaName, ParaType)
    End Function
    Public Function [FormatSQL](ByRef strChar)
        ' HtmlShop_Page_Init uses this where a ClassSeo value is spliced into the WHERE text
        ' handed to GetTabField, unlike its parameterised MySqlCommand statements.
        [FormatSQL] = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.[FormatSQL](strChar)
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
        ' HtmlShop_Page_Init passes a table name, a WHERE clause as text, and a field or SQL
        ' expression such as COUNT(*) or IFNULL(MAX(SortID), 0) + 1. It then compares the result
        ' with 0 or with an empty result.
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
    ''' <summary>
    ''' The ClassSeo parameter has the same name as the page field ClassSeo. Inside this function
    ''' the name refers to the argument, not the field.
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
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' Only GetAuctionRec goes to ASPX_System_FunctionSystem rather than
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' htmll and CreateFolder go to ASPX_System_HtmlConfig rather than ASPX_System_Conn, so they
    ''' need that helper to have been created.
    ''' </summary>
    Public Function htmll(ByRef mulu, ByRef htmlmulu, ByRef FileName, ByRef filefrom, ByRef vena, ByRef venb, ByRef venc, ByRef vend)
        htmll = ASPX_System_HtmlConfig.htmll(mulu, htmlmulu, FileName, filefrom, vena, venb, venc, vend)
    End Function
    Public Function CreateFolder(ByRef FolderName)
        ' Called with the ClassSeoFolder path joined to the ClassSeo name, after that name has
        ' been stored on the category row.
        CreateFolder = ASPX_System_HtmlConfig.CreateFolder(FolderName)
    End Function
    ''' <summary>
    ''' This reaches the CheckAdmin object held by ASPX_System_HtmlConfig, not this page's own
    ''' ASPX_System_CheckAdmin field, and the two are not necessarily the same instance.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = ASPX_System_HtmlConfig.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
#End Region


    ''' <summary>
    ''' Saves the form of Category.aspx per HtmlShop_Action. Add puts a new category last under
    ''' ParentID; Modify renames it and, when ParentID changed, moves it (with its subcategories)
    ''' last under the new parent; Del deletes a category that has no subcategories and no
    ''' products. ParentStr and Depth follow the parent. ClassSeo is the posted SEO folder name, or
    ''' the pinyin initials of the name where ClassSeoISPY is 1, with the classid added when another
    ''' category has it; its folder is made under ClassSeoFolder. The product counts are then
    ''' recounted.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' These locals are untyped Objects, so the comparisons and concatenations below are
        ' resolved at run time. cmd is replaced by a new MySqlCommand for each statement.
        Dim ClassName, ParentID, ParentStr, Depth, cmd
        ' The action drives the whole routine. Del returns early after its delete, while Add and
        ' Modify share the name check, the tree fields and the ClassSeo step.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' categoryid is a page field rather than a local, so its final value stays readable on the
        ' page after this routine, including the id the insert produces on Add.
        categoryid = Request.Form("categoryid")
        ' A missing or non-numeric value becomes 0. A numeric string with a fraction passes
        ' IsNumeric and CLng rounds it half to even, so 2.5 gives 2. A number beyond the Long
        ' range makes CLng throw an OverflowException.
        If Not IsNumeric(categoryid) Then categoryid = 0
        categoryid = CLng(categoryid)
        ' Trim removes surrounding spaces, so a name made only of spaces fails the empty-name
        ' check further down.
        ClassName = Trim(Request.Form("ClassName"))
        ParentID = Request.Form("ParentID")
        If Not IsNumeric(ParentID) Then ParentID = 0
        ' ParentID gets the same numeric fallback. A value of 0 places the category at the top
        ' level and skips the parent lookup.
        ParentID = CLng(ParentID)
        ' The page markup is opened here. Both success paths close it with their own closing tags,
        ' and the messages are written into this body.
        Response.Write("<html><head><meta charset=""utf-8""><title>保存分类</title></head><body>")
        ' The connection is opened before the action is checked, which is why the unknown-action
        ' branch has to call CloseConn itself.
        OpenConn()
        If HtmlShop_Action <> "Add" And HtmlShop_Action <> "Modify" And HtmlShop_Action <> "Del" Then CloseConn() : MessageError("未知的操作。")
        ' The category's current ParentID, ParentStr and Depth are kept in rs because the move
        ' step needs the values from before the save.
        rs = New System.Data.DataTable()
        ' The id is passed as a parameter, so the value taken from the form never becomes part of
        ' the SQL text.
        cmd = New MySqlConnector.MySqlCommand("SELECT ParentID, ParentStr, Depth FROM HtmlShop_Class WHERE classid=@id", conn)
        cmd.Parameters.AddWithValue("@id", categoryid)
        ' For Add, the loaded rows are never read, since only the Modify branch uses rs.Rows(0).
        rs.Load(cmd.ExecuteReader())
        ' Modify and Del both need an existing row. Add skips this check because it creates the
        ' row.
        If HtmlShop_Action <> "Add" And rs.Rows.Count = 0 Then CloseConn() : MessageError("分类不存在。")
        If HtmlShop_Action = "Del" Then
            ' The two counts look for rows whose ParentID or classid equals this category.
            ' categoryid has gone through CLng, so only digits and possibly a minus sign are
            ' appended to the WHERE text. A category with either kind of child is refused.
            If GetTabField("HtmlShop_Class", "WHERE ParentID=" & categoryid, "COUNT(*)") > 0 Or GetTabField("HtmlShop_Product", "WHERE classid=" & categoryid, "COUNT(*)") > 0 Then CloseConn() : MessageError("该分类下还有下级分类或商品，不能删除。")
            cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_Class WHERE classid=@id", conn)
            cmd.Parameters.AddWithValue("@id", categoryid)
            ' Deleting this one row is enough, because the check above leaves no child category
            ' whose ParentID or ParentStr would still name it.
            cmd.ExecuteNonQuery()
            UpdateClassProNum()
            CloseConn()
            ShowActionMsg("删除成功", "分类已删除。<a href=""Category.aspx"">返回商品分类</a>")
            Response.Write("</body></html>")
            ' Exit Sub keeps the delete path away from the name check and the save steps below.
            Exit Sub
        End If
        ' The name is required only after deletion has been handled, so Del works without one.
        If ClassName = "" Then CloseConn() : MessageError("请填写分类名称。")
        ' These are the defaults for a top-level category: ParentStr holds just 0 and Depth is 0.
        ParentStr = "0"
        Depth = 0
        If ParentID > 0 Then
            ' The parent's own ParentStr is read first. A parent whose lookup comes back empty is
            ' refused on the next line.
            ParentStr = GetTabField("HtmlShop_Class", "WHERE classid=" & ParentID, "ParentStr")
            If ParentStr = "" Then CloseConn() : MessageError("上级分类不存在。")
            ' ParentStr lists the ancestors from the top, ending with the direct parent. If parent
            ' 5 has ParentStr 0, the new value is 0,5. Under a parent 7 whose ParentStr is 0,5, it
            ' becomes 0,5,7.
            ParentStr = ParentStr & "," & ParentID
            ' Depth is the parent's Depth plus one, read with a second lookup of the same parent
            ' row. Under 5 at Depth 0 it is 1, and under 7 at Depth 1 it is 2.
            Depth = CLng(GetTabField("HtmlShop_Class", "WHERE classid=" & ParentID, "Depth")) + 1
        End If
        ' A category cannot become its own parent or a child of one of its descendants. The added
        ' commas make the match whole ids only. Moving 5 under 7 with new ParentStr 0,5,7 searches
        ' ,0,5,7, for ,5, and is refused, while ,0,15,7, does not contain ,5, and passes.
        If HtmlShop_Action = "Modify" And (ParentID = categoryid Or InStr("," & ParentStr & ",", "," & categoryid & ",") > 0) Then CloseConn() : MessageError("不能把分类移到它自己或它的下级分类下。")
        ' The next SortID under the target parent is one more than the largest there, which puts
        ' the category last. With siblings at 1, 2 and 4 it gets 5. With no siblings, IFNULL turns
        ' the missing maximum into 0, giving 1.
        SortID = GetTabField("HtmlShop_Class", "WHERE ParentID=" & ParentID, "IFNULL(MAX(SortID), 0) + 1")
        If HtmlShop_Action = "Add" Then
            ' The database assigns the new classid on insert, and it is read back after
            ' ExecuteNonQuery.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Class (ClassName, ParentID, ParentStr, Depth, SortID) VALUES (@name, @parent, @parentstr, @depth, @sort)", conn)
        Else
            ' Only a changed parent triggers the move. A rename under the same parent keeps its
            ' ParentStr, Depth and SortID.
            If rs.Rows(0)("ParentID") <> ParentID Then
                ' The subcategories keep their place under the moved category.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Class SET ParentStr=CONCAT(@parentstr, SUBSTRING(ParentStr, LENGTH(@oldstr) + 1)), Depth=Depth+@depth-@olddepth WHERE FIND_IN_SET(@id, ParentStr)", conn)
                cmd.Parameters.AddWithValue("@parentstr", ParentStr)
                cmd.Parameters.AddWithValue("@oldstr", rs.Rows(0)("ParentStr"))
                cmd.Parameters.AddWithValue("@depth", Depth)
                cmd.Parameters.AddWithValue("@olddepth", rs.Rows(0)("Depth"))
                cmd.Parameters.AddWithValue("@id", categoryid)
                ' This runs before the category's own row is updated. The old ParentStr and Depth
                ' it needs come from rs, which was loaded before any change.
                cmd.ExecuteNonQuery()
                ' The moved category takes the new ParentID, ParentStr and Depth, plus the SortID
                ' that puts it last under its new parent. The parameters for this command are
                ' added after the If block.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Class SET ClassName=@name, ParentID=@parent, ParentStr=@parentstr, Depth=@depth, SortID=@sort WHERE classid=@id", conn)
            Else
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Class SET ClassName=@name WHERE classid=@id", conn)
            End If
            ' Both update commands need the id. The insert does not, since it creates the id.
            cmd.Parameters.AddWithValue("@id", categoryid)
        End If
        ' These parameters go to whichever command the branches left in cmd. The descendant update
        ' above had already run with its own parameter set.
        cmd.Parameters.AddWithValue("@name", ClassName)
        cmd.Parameters.AddWithValue("@parent", ParentID)
        cmd.Parameters.AddWithValue("@parentstr", ParentStr)
        cmd.Parameters.AddWithValue("@depth", Depth)
        cmd.Parameters.AddWithValue("@sort", CLng(SortID))
        cmd.ExecuteNonQuery()
        ' After Add, categoryid becomes the new row's auto-increment id. The ClassSeo uniqueness
        ' check and update below use this id.
        If HtmlShop_Action = "Add" Then categoryid = cmd.LastInsertedId
        ' The posted value is filtered through getEnglish before any other use, and its result
        ' decides whether the pinyin fallback applies.
        ClassSeo = getEnglish(CStr(Request.Form("ClassSeo")))
        If ClassSeo = "" And ClassSeoISPY = "1" Then ClassSeo = pinyin(ClassName)
        ' If another category already holds this ClassSeo, the id is appended. For example, saving
        ' category 12 with shouji while category 3 holds shouji stores shouji12. The current
        ' category is excluded from the lookup, so re-saving it keeps its own name.
        If ClassSeo <> "" And GetTabField("HtmlShop_Class", "WHERE ClassSeo='" & FormatSQL(ClassSeo) & "' AND classid<>" & categoryid, "classid") <> "" Then ClassSeo = ClassSeo & categoryid
        ' ClassSeo is written in a separate statement because on Add the id exists only after the
        ' insert. It also runs when ClassSeo is empty, which stores the empty value over any
        ' earlier one.
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Class SET ClassSeo=@seo WHERE classid=@id", conn)
        cmd.Parameters.AddWithValue("@seo", ClassSeo)
        cmd.Parameters.AddWithValue("@id", categoryid)
        cmd.ExecuteNonQuery()
        ' A folder is made only when the category ends up with a ClassSeo.
        If ClassSeo <> "" Then
            ' The folder is the base folder, a slash, and the ClassSeo. For example, a base of
            ' html and a ClassSeo of shouji give html/shouji.
            SeoClassFolder = ClassSeoFolder & "/" & ClassSeo
            CreateFolder(SeoClassFolder)
        End If
        UpdateClassProNum()
        ' The connection is closed before the message and the closing tags are written.
        CloseConn()
        ' Server.HtmlEncode turns any markup in the typed name into text before the name goes into
        ' the message.
        ShowActionMsg("保存成功", "分类 <b>" & Server.HtmlEncode(ClassName) & "</b> 已保存。<a href=""Category.aspx"">返回商品分类</a>")
        Response.Write("</body></html>")
    End Sub
End Class
