Option Explicit On
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Public Class _System_OrderList
    Inherits System.Web.UI.Page

	''' <summary>
	''' Typed Object by default. Page_Load points it at this page before the helpers are built, and
	''' each helper receives this reference when it is created.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	Public sid
	''' <summary>
	''' Loop variable of the For Each in HtmlShop_Page_Init. Each value is a DataRow of the loaded
	''' table and is read by column name, so renaming a column in the SELECT list means changing
	''' those lookups too.
	''' </summary>
	Public goods
	Public aid
	Public pid
	''' <summary>
	''' Set from the row's ProID column and written into its table cell as it stands, with no HTML
	''' encoding.
	''' </summary>
	Public ProID
	''' <summary>
	''' Set from the ProNo column and passed through Server.HtmlEncode before output, so a value
	''' such as A&lt;B appears as A&amp;lt;B in the page source and shows as text.
	''' </summary>
	Public ProNo
	''' <summary>
	''' Set from the ProName column and HTML-encoded before output, the same way as ProNo.
	''' </summary>
	Public ProName
	''' <summary>
	''' Set from the ProNum column and written as it stands, without number formatting; only the
	''' price goes through FormatNumber.
	''' </summary>
	Public ProNum
	''' <summary>
	''' These loop and scratch fields are shared across the whole page. Two routines on this page
	''' that use i or temp at the same time overwrite each other's value.
	''' </summary>
	Public i
	Public j
	Public temp,t
	Public SytavexShopXML
	
	Public AdminUserName
	Public AdminLoginCount
	Public AdminUserFlag
	Public AdminLoginCode


	
    ''' <summary>
    ''' Shared, so it can be read without a page instance. QShopWebCode1 returns the same text.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0
        Get
            ' A fixed literal, returned anew on every read. Because the property is Shared, it
            ' gives the same value for every page instance and needs none of the page's setup to
            ' have run.
            Return "订单查询"
        End Get
    End Property

    ''' <summary>
    ''' ReadOnly with no setter, so no code can change the text at run time. Changing it means
    ''' editing this literal and the one in QShopWebCode0 together if the two are to stay equal.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1
        Get
            Return "订单查询"
        End Get
    End Property

    '调用Conn.aspx里的全局变量
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' This page stores no value of its own. Every connection and recordset property reads and
    ''' writes the field on ASPX_System_Conn. Until HtmlShop_InitIncludeFiles has created that
    ''' object, each of them throws a NullReferenceException. A value set here is the one the conn
    ''' helper itself sees.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' HtmlShop_Page_Init passes this value to the MySqlCommand constructor, which takes a
            ' MySqlConnector.MySqlConnection. The Object returned here is narrowed to that type at
            ' run time, so the helper's conn must hold one or the command cannot be built.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal Value As object)
            ' No type check happens here. Any value, Nothing included, goes straight to the
            ' helper, and a wrong value fails only later where it is used, for example when the
            ' command is built.
            ASPX_System_Conn.conn = Value
        End Set
    End Property

    Public Property connstr() As Object
        Get
            ' Returns the helper's connstr as it is at the moment of the read. The page keeps no
            ' copy, so two reads separated by a change made through the helper can return
            ' different values.
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property

    Public Property db() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.db = Value
        End Set
    End Property

    ''' <summary>
    ''' rs, rs1 and rs2 are the conn helper's recordset slots. Assigning one here replaces that
    ''' helper's recordset for all code that shares ASPX_System_Conn.
    ''' </summary>
    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init assigns a new DataTable through the setter and then reads rs.Rows
            ' through this getter. The rows it prints are therefore those of whatever table the
            ' helper's rs holds at that moment.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal Value As object)
            ' The setter swaps only the reference the helper holds; this property does nothing
            ' else to the old recordset object.
            ASPX_System_Conn.rs = Value
        End Set
    End Property

    Public Property rs1() As Object
        Get
            ' A separate slot from rs, so the DataTable stored by HtmlShop_Page_Init leaves rs1
            ' and rs2 as they were.
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property

    Public Property rs2() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property


    Public Property sql() As Object
        Get
            ' HtmlShop_Page_Init keeps its query text inside a local command object, so rendering
            ' the goods list leaves this shared sql value unchanged.
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property

    Public Property g_Key() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property

    Public Property ProPrice() As Object
        Get
            ' The goods table takes each price from the row's YourPrice field, not from this
            ' property.
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property

    '数据库
    Public Property IsSqlDataBase() As Object
        Get
            ' The site settings below all forward two levels further, to
            ' ASPX_System_Function.ASPX_System_Const under the conn helper. A write changes the
            ' value on that object, not a copy held by the page.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value As object)
            ' Each access walks three references in turn: the conn helper, ASPX_System_Function,
            ' then ASPX_System_Const. A read or write throws NullReferenceException if any one of
            ' them is Nothing, not only when ASPX_System_Conn is unset.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    Public Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            ' These database settings sit on the constants object reached through the conn helper.
            ' HtmlShop_Page_Init reads none of them directly; it uses the connection already held
            ' in conn.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property

    '数据库名称
    Public Property DEF_SQLdatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property

    '数据库用户名
    Public Property DEF_SQLusername() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property

    '数据库密码
    Public Property DEF_SQLpassword() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property

    '数据库名称
    Public Property DEF_ShopDatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property

    '软件密钥
    Public Property DEF_QShopWebKey() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property

    '序列号
    Public Property DEF_KeyID() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property


    '管理密码启用
    Public Property EnableSiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property

    '管理密码
    Public Property SiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property

    '网站地址
    Public Property weburl() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property

    '首页
    Public Property HomePage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property

    ' 首页名称
    Public Property HTMLname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property

    '模板选择
    Public Property TemplateON() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property


    '会员等级
    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    '价格名称
    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property

    '杂志期号
    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property

    '会员折扣
    Public Property Discount0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property

    '首页分类价格显示设置
    Public Property PriceNo0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property

    '商品首页分类价格显示设置
    Public Property PriceShow0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property

    Public Property SP() As Object
        Get
            ' HtmlShop_Page_Init reads this once per goods row and writes it, without HTML
            ' encoding, directly in front of the formatted price. With YourPrice 12.5, the cell
            ' holds this value followed by 12.50.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property

    '支付金额
    Public Property epaymin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property

    '提现限制额度
    Public Property DepositOutMin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property

    '快钱密匙
    Public Property epay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property

    '快钱商户号
    Public Property epay_v_mid() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property

    '支付宝密匙
    Public Property alipay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property

    '支付宝卖家email
    Public Property alipay_email() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property

    '支付宝域名
    Public Property alipay_yck() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property

    '支付宝商户ID
    Public Property alipay_partner() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property

    '货到付款设置
    Public Property HDFKcity() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property

    '货到付款地区
    Public Property HDFKcityAll() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property

    '发货流程查询开户
    Public Property lookpage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property

    '公告资讯发布开户
    Public Property looknewspage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property

    '会员中心资讯信息分类ID
    Public Property PnoNews() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property

    '分类Seo设置
    Public Property ClassSeoFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property


    '产品目录设置
    Public Property ProductFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property

    '最新资讯设置
    Public Property NewFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property

    '首页列表文件名
    Public Property OtherHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property

    '内容文件名
    Public Property NewProHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property


    ' 栏目Seo设置
    Public Property ClassSeoISPY() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property

    '首页栏目Seo设置
    Public Property ClassSeoOK() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property

    '生成图片大小,详细图片
    Public Property LookPic() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property

    '生成图片大小,图片集
    Public Property LookPicture() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property

    '列表生成图片大小
    Public Property OtherPicw() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property

    '访问域名
    Public Property MyHost() As Object
        Get
            ' From here on, the cookie and session names come from ASPX_System_SetCookies under
            ' the conn helper, not from the constants object.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value As object)
            ' The cookie settings follow the same rule as the constants. A write goes through
            ' ASPX_System_Conn and then ASPX_System_SetCookies, and throws if either is Nothing.
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property

    Public Property DEF_shopCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property

    Public Property DEF_HitCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property

    '服务器名称
    Public Property servName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property

    '栏目前缀
    Public Property Csbefore() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property

    '管理Cookies
    Public Property DEF_AdminCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property

    '用户中心Cookies
    Public Property DEF_tempCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value As object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property


    ''' <summary>
    ''' Opens and closes the connection held by ASPX_System_Conn, which is the same one the conn
    ''' property returns.
    ''' </summary>
    Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub

    Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    '========================函数部分============================
    Public Function CheckSytavexHtmlShop()
        ' Every helper routine below is a pass-through that returns Object. Arguments are passed
        ' ByRef, so when a callee assigns to a parameter, the change reaches the variable the page
        ' passed in.
        Return (ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop)
    End Function
    Public Function Checkfile(ByRef Filepath)
        Return (ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath))
    End Function
    ''' <summary>
    ''' A caller may pass a page property, such as weburl, for one of these ByRef parameters. VB
    ''' then copies the value into a temporary and writes it back through the property setter after
    ''' the call, so a callee that assigns to the parameter also changes the shared setting.
    ''' </summary>
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        Return (ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset))
    End Function

    ''' <summary>
    ''' A literal or an expression such as a &amp; b may also be passed. VB then uses a temporary,
    ''' and any assignment the callee makes to the parameter is lost.
    ''' </summary>
    Public Function getEnglish(ByRef HtmlShop_Str)
        Return (ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str))
    End Function

    Public Function pinyin(ByRef chinese)
        Return (ASPX_System_Conn.ASPX_System_Function.pinyin(chinese))
    End Function

    Public Function ReplaceConstChar(ByRef strChar)
        Return (ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar))
    End Function

    Public Function getFileContents(ByRef strIncludeFile)
        Return (ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile))
    End Function

    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        Return (ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text))
    End Function

    Public Function opFileExist(ByRef strFilePathName)
        Return (ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName))
    End Function

    Public Function opPathExist(ByRef strFilePath)
        Return (ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath))
    End Function

    Public Function CreateTxtFile(ByRef strFilePathName)
        Return (ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName))
    End Function

    Public Function CreateDIR(ByRef LocalPath)
        Return (ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath))
    End Function

    Public Function getHTTPPage(ByRef Path)
        Return (ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path))
    End Function

    Public Function GetBody(ByRef url)
        Return (ASPX_System_Conn.ASPX_System_Function.GetBody(url))
    End Function

    Public Function BytesToBstr(ByRef body, ByRef Cset)
        Return (ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset))
    End Function

    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        Return (ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile))
    End Function

    ''' <summary>
    ''' The five arguments go to the callee in the same positions. Swapping two at a call site is
    ''' not caught at compile time, because every parameter is untyped Object.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink))
    End Function

    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink))
    End Function


    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        Return (ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0))
    End Function

    '批量动态显示类型下拉菜单
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        Return (ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID))
    End Function

    ''' <summary>
    ''' Takes no argument, so unlike the forwarders around it there is nothing for the callee to
    ''' write back to the caller.
    ''' </summary>
    Public Function UpdateClassProNum()
        Return (ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum)
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg))
    End Function

    Public Function AutoConfirm(ByRef intDays)
        Return (ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays))
    End Function

    ''' <summary>
    ''' All six parameters are untyped and passed by reference. A call that supplies fewer arguments
    ''' does not compile, since none of them is Optional.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        Return (ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit))
    End Function

    Public Function JoinChar(ByRef strUrl)
        Return (ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl))
    End Function

    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Return (ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset))
    End Function

    Public Function MessageError(ByRef ErrorContent)
        Return (ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent))
    End Function

    ''' <summary>
    ''' From here on, the request, text, date and URL helpers come from ASPX_System_FunctionGlobal
    ''' rather than directly from ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' HtmlShop_Page_Init does not call this. It reads sid straight from Request and relies on
        ' the @sid command parameter to keep the value out of the SQL text.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType))
    End Function

    ''' <summary>
    ''' Likewise not applied to sid. The query's value travels as a parameter, so this page does no
    ''' quoting of it.
    ''' </summary>
    Public Function FormatSQL(ByRef strChar)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar))
    End Function

    Public Function disHTMLEncode2(ByRef fString)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString))
    End Function


    Public Function HTMLEncode2(ByRef fString)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString))
    End Function

    Public Function dvHTMLEncode(ByRef fString)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString))
    End Function

    ''' <summary>
    ''' The date helpers take dDate as an untyped ByRef argument, so a String or a Date can be
    ''' passed in. No conversion happens on this page; the value reaches the callee as given.
    ''' </summary>
    Public Function strGetTime(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate))
    End Function

    Public Function strGetDate(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate))
    End Function

    Public Function GetDateNum(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate))
    End Function

    Public Function strGetTimeM(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate))
    End Function

    Public Function strGetYM(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate))
    End Function

    Public Function strGetTimeHN(ByRef dDate)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate))
    End Function

    Public Function strGetTimeDHMS(ByRef intTimeS)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS))
    End Function

    Public Function GetRandNum(ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum))
    End Function

    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum))
    End Function

    Public Function CreateSerial()
        ' Takes no argument and returns the call's result without the wrapping parentheses the
        ' other forwarders use. The two forms return the same value.
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    Public Function EnSunCode(ByRef strCryptThis)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis))
    End Function

    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted))
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend))
    End Function

    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName))
    End Function

    Public Function GetAllSortID(ByRef intClassID)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID))
    End Function


    Public Function ReplaceGLable(ByRef strCode)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode))
    End Function

    Public Function GetGlobalSub(ByRef intNum)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum))
    End Function

    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID))
    End Function

    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo))
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL))
    End Function

    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX))
    End Function


    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY))
    End Function

    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' This is the only routine that goes through ASPX_System_FunctionSystem.
        Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum))
    End Function

    Public Function ReplaceBadChar(ByRef strChar)
        ' Goes through ASPX_System_CheckAdmin, not the conn helper, so it needs the second step of
        ' HtmlShop_InitIncludeFiles to have run.
        Return (ASPX_System_CheckAdmin.ReplaceBadChar(strChar))
    End Function


    '导入包含文件
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Builds the two helpers this page forwards to. The conn helper comes first, because every
    ''' property and most functions on this page read through it.
    ''' </summary>
    Sub HtmlShop_InitIncludeFiles()

        '调用Conn.aspx里的全局变量
        ASPX_System_Conn = New _System_Conn
        ' The helper keeps the reference it is given here. Pointing the page's field elsewhere
        ' later does not change what the helper holds, so Page_Load must set the field before this
        ' call.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' Runs after the host is assigned, so the helper's own setup already sees this page.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()


        '包含前台防止“HACK”代码
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ' Same order as above: assign the host first, then run the helper's own init.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' If this init throws, the exception leaves Page_Load before HtmlShop_Page_Init runs,
        ' while ASPX_System_Conn is already built and initialized.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    '卸载包含文件
    Sub HtmlShop_UnloadIncludeFiles()

        '调用Conn.aspx里的全局变量
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Once this is cleared, every forwarding property and function on this page throws a
        ' NullReferenceException. A second call to this routine throws the same way.
        ASPX_System_Conn = Nothing
        '包含前台防止“HACK”代码
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ' If the conn helper's unload above throws, neither the line clearing ASPX_System_Conn nor
        ' the CheckAdmin steps run. Both helper fields then stay set.
        ASPX_System_CheckAdmin = Nothing
    End Sub


    ''' <summary>
    ''' The order matters: set the host, then build the helpers, then run the page's own setup.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must come before HtmlShop_InitIncludeFiles, which copies this value into each helper. If
        ' it were set later, the helpers on a new page instance would keep Nothing.
        HtmlShop_Host_Class_Object = Me

        '导入包含文件
        HtmlShop_InitIncludeFiles()

        ' Runs last, so it can use conn, the settings and the helper routines.
        HtmlShop_Page_Init()

    End Sub

    ''' <summary>
    ''' The goods lines of one order (sid): product number, name, count and price.
    ''' </summary>
    Sub HtmlShop_Page_Init()
        ' Declared without a type, so it holds Object. The Parameters and ExecuteReader calls on
        ' it are resolved at run time, and a misspelled member name shows up only as a run-time
        ' error.
        Dim cmd
        ' Request("sid") searches the query string, form, cookies and server variables in that
        ' order, and returns Nothing when the key is absent. Trim turns Nothing into an empty
        ' string, so a missing sid becomes "", and " 1001 " becomes "1001".
        sid = Trim(Request("sid"))
        ' The connection must be open before ExecuteReader below. Building the command does not
        ' need it, but this order keeps the open, the query and the close together in one place.
        OpenConn()
        ' The sid value is not spliced into the SQL text; it is bound through @sid on the next
        ' line. ORDER BY id returns the goods in the order of that column, not by ProID or name.
        cmd = New MySqlConnector.MySqlCommand("SELECT ProID, ProNo, ProName, ProNum, YourPrice FROM HtmlShop_OrderGoods WHERE sid=@sid ORDER BY id", conn)
        ' AddWithValue takes the parameter type from the value, here a String, so sid is compared
        ' as text. An empty sid matches only rows whose sid is the empty string; if there are
        ' none, the table ends up with just its header row.
        cmd.Parameters.AddWithValue("@sid", sid)
        ' A fresh DataTable is created on each call, so rows from an earlier load never mix with
        ' this order's rows.
        rs = New System.Data.DataTable()
        ' Load copies the reader's rows into the table before returning, which is what lets
        ' CloseConn run next while the rows stay usable. If ExecuteReader or Load throws,
        ' CloseConn is skipped, because the routine has no Try block, and the exception leaves
        ' through Page_Load.
        rs.Load(cmd.ExecuteReader())
        CloseConn()
        ' Writes the page straight into the response. The meta charset only declares UTF-8; the
        ' bytes sent follow the response's own encoding. sid is HTML-encoded in the heading, so a
        ' value such as 1<2 shows as text, not markup.
        Response.Write("<html><head><meta charset=""utf-8""><title>订单商品</title></head><body><h3>订单 " & Server.HtmlEncode(sid) & " 的商品</h3>" & _
            "<table border=""1""><tr><th>商品ID</th><th>编号</th><th>名称</th><th>数量</th><th>单价</th></tr>")
        ' With zero rows the loop body never runs. The output is then a table with only its header
        ' row, followed by the link.
        For Each goods In rs.Rows
            ' Copies four columns into page fields before the row is written. YourPrice is read
            ' straight from the row on the next line instead.
            ProID = goods("ProID") : ProNo = goods("ProNo") : ProName = goods("ProName") : ProNum = goods("ProNum")
            ' FormatNumber with 2 gives two decimal places and the current culture's digit
            ' grouping. Under an English culture, 12.5 prints as 12.50 and 1234.5 as 1,234.50.
            Response.Write("<tr><td>" & ProID & "</td><td>" & Server.HtmlEncode(ProNo) & "</td><td>" & Server.HtmlEncode(ProName) & "</td><td>" & ProNum & "</td><td>" & SP & FormatNumber(goods("YourPrice"), 2) & "</td></tr>")
        Next
        ' sid is URL-encoded for the query string, so "A B" becomes A+B and "&" becomes %26, and
        ' the linked page receives the same sid. This write also closes the table and the html
        ' element opened above.
        Response.Write("</table><p><a href=""ViewOrder.aspx?sid=" & Server.UrlEncode(sid) & """>查看订单</a></p></body></html>")
    End Sub

End Class
