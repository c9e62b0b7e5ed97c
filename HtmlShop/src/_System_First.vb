Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.UI
Imports System.IO
Imports System.Web.UI.WebControls
Partial Public Class _System_First
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Page_Load sets this to the page itself before the helpers are built, and each helper
    ''' receives this same reference.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' These fields are declared without As, so under Option Strict Off each one is Object and
    ''' starts as Nothing on every request.
    ''' </summary>
    Public OverDays
    Public AutoConfirmNum
    ''' <summary>
    ''' HtmlShop_Page_Init sets goods for each order row to the GROUP_CONCAT list of that order's
    ''' HtmlShop_OrderGoods ids, which MySQL joins with commas. An order with no goods rows gives
    ''' NULL, and the "" &amp; prefix turns that into an empty string. After the loop, goods still
    ''' holds the last row's list.
    ''' </summary>
    Public goods
    ''' <summary>
    ''' Set for each order row to the buyer's username, which is then passed to ShopSendAutoMsg as
    ''' the recipient. It stays Nothing when OverDays is not positive or the query returns no rows.
    ''' Otherwise it keeps the last row's value after the loop.
    ''' </summary>
    Public username
    ''' <summary>
    ''' Holds the order total from the current row. It is the base of the RecPoint calculation in
    ''' HtmlShop_Page_Init, so that multiplication needs a numeric value here.
    ''' </summary>
    Public PayAll
    ''' <summary>
    ''' Holds the row's Recommender column. The query takes it from the order's POPer when that is
    ''' non-empty, and otherwise from the buyer's own Recommender. A NULL POPer fails the &lt;&gt;
    ''' '' test and falls through to IFNULL, so the comparison with "" in HtmlShop_Page_Init always
    ''' sees a string and never DBNull.
    ''' </summary>
    Public Recommender
    ''' <summary>
    ''' Copied from the current order row's AwardSet column on each pass of the loop in
    ''' HtmlShop_Page_Init.
    ''' </summary>
    Public AwardSet
    ''' <summary>
    ''' Holds the name of the recommender's grade. The query finds it by joining the recommender's
    ''' user row (ru) to HtmlShop_Grade on ru.grade. It is '' when there is no recommender, no
    ''' matching user or no matching grade, and in that case the parentheses are left out of the
    ''' written line.
    ''' </summary>
    Public RecGroupName
    ''' <summary>
    ''' Set once before the loop from Val(RecScore) and used as a percentage. Val reads only the
    ''' leading numeric part, so a setting of "5" gives 5. Text with no leading digits gives 0,
    ''' which makes every RecPoint 0.
    ''' </summary>
    Public RecPointAG
    ''' <summary>
    ''' Computed as Int(PayAll * RecPointAG / 100), so fractions are dropped toward negative
    ''' infinity. For example, PayAll 259.9 with RecPointAG 5 gives 12.995, which is stored as 12.
    ''' </summary>
    Public RecPoint
    ''' <summary>
    ''' Receives the return value of AutoConfirm(OverDays) and is written into the confirmation
    ''' message. It is set only when OverDays is positive.
    ''' </summary>
    Public ACnum
    ''' <summary>
    ''' This untyped field holds the MySqlCommand built in HtmlShop_Page_Init for the overdue-order
    ''' query. Its Parameters and ExecuteReader members are reached by late binding under Option
    ''' Strict Off.
    ''' </summary>
    Public m_SQL
    ''' <summary>
    ''' m_ManageNumber and the other m_ counters that HtmlShop_Page_Init fills each hold whatever
    ''' GetTabField returns for a COUNT(*) over one table. They are filled after the auto-confirm
    ''' step, then read only to build the statistics table.
    ''' </summary>
    Public m_ManageNumber
    Public m_FriendLinkNumber
    Public m_GuestNumber
    Public m_NewsNumber
    Public m_UserNumber
    Public m_OrderAll
    Public m_Product
    Public m_Template
    Public m_Look
    Public m_TradeMark
    Public m_Class
    Public m_Auction
    Public m_NewSort
    Public m_vote
    Public SytavexShopXML
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode
    Public temp
    Public t
    ''' <summary>
    ''' These helper fields stay Nothing until HtmlShop_InitIncludeFiles runs and again after
    ''' HtmlShop_UnloadIncludeFiles. Every forwarded member in this class dereferences one of them.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Only ReplaceBadChar forwards to this helper. It is built second, right after Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Built third. HtmlShop_Page_Init reaches it through OrderSorePOP and UpdateOrderSold for each
    ''' overdue order.
    ''' </summary>
    Public ASPX_System_FunctionOrder As _System_FunctionOrder
    ''' <summary>
    ''' Built fourth. The style, site, mail and message properties, and the i and j properties, all
    ''' read it. HtmlShop_Page_Init reads OtherSet and RecScore from it before querying.
    ''' </summary>
    Public ASPX_System_SystemConfig As _System_SystemConfig
    ''' <summary>
    ''' Built fifth. HtmlShop_Page_Init uses it through ShopSendAutoMsg to send a message to each
    ''' buyer whose order it processes.
    ''' </summary>
    Public ASPX_System_FunctionMessage As _System_FunctionMessage
    ''' <summary>
    ''' Built last, and only Str_Soft_Version reads or writes it.
    ''' </summary>
    Public ASPX_System_Version As _System_Version

    ''' <summary>
    ''' These two are Shared, so they can be read as _System_First.QShopWebCode0 or QShopWebCode1
    ''' without a page instance. Their value is fixed here and is not taken from any helper.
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
    ''' This page keeps no copy of its own. Reading returns what ASPX_System_Conn holds at that
    ''' moment, and assigning replaces the value stored in that helper.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' HtmlShop_Page_Init passes this value to the MySqlCommand constructor right after
            ' OpenConn. The command therefore uses whatever connection object the Conn helper
            ' holds at that moment.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value As Object)
            ' Assigning a new value replaces the connection for every piece of code that reads
            ' conn through this page or through the Conn helper for the rest of the request.
            ASPX_System_Conn.conn = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only in ASPX_System_Conn, like conn. Reading it before HtmlShop_InitIncludeFiles
    ''' fails because the helper field is still Nothing.
    ''' </summary>
    Public Property connstr() As Object
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.connstr = value
        End Set
    End Property
    Public Property db() As Object
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.db = value
        End Set
    End Property
    ''' <summary>
    ''' Every access walks ASPX_System_Conn, then ASPX_System_Function, then ASPX_System_Const anew.
    ''' It therefore reflects what those objects currently hold, and it fails if any link in that
    ''' chain is Nothing. All the DEF_, payment, folder and picture properties that follow use the
    ''' same chain.
    ''' </summary>
    Public Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal value As Object)
            ' Setting any of these Const-backed values writes into the one Const object reached
            ' through the chain. Every later read through the same chain in this request sees the
            ' new value, not a copy held by the page.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = value
        End Set
    End Property
    Public Property DEF_SQLserver() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
        End Set
    End Property
    Public Property DEF_SQLdatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
        End Set
    End Property
    Public Property DEF_SQLpassword() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
        End Set
    End Property
    Public Property DEF_ShopDatabase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
        End Set
    End Property
    Public Property DEF_QShopWebKey() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = value
        End Set
    End Property
    Public Property DEF_KeyID() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = value
        End Set
    End Property
    Public Property EnableSiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = value
        End Set
    End Property
    Public Property SiteManageCode() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = value
        End Set
    End Property
    Public Property weburl() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = value
        End Set
    End Property
    Public Property HomePage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = value
        End Set
    End Property
    Public Property HTMLname() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = value
        End Set
    End Property
    Public Property TemplateON() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = value
        End Set
    End Property
    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = value
        End Set
    End Property
    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = value
        End Set
    End Property
    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = value
        End Set
    End Property
    Public Property Discount0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = value
        End Set
    End Property
    Public Property PriceNo0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = value
        End Set
    End Property
    Public Property PriceShow0() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = value
        End Set
    End Property
    Public Property SP() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = value
        End Set
    End Property
    ''' <summary>
    ''' sql is likewise one shared slot in ASPX_System_Conn. Building a statement here replaces
    ''' whatever text is currently stored there.
    ''' </summary>
    Public Property sql() As Object
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.sql = value
        End Set
    End Property
    ''' <summary>
    ''' rs, rs1 and rs2 are single slots held in ASPX_System_Conn, not one per call. Two pieces of
    ''' code that assign rs in the same request overwrite each other's recordset.
    ''' </summary>
    Public Property rs() As Object
        Get
            ' HtmlShop_Page_Init assigns a DataTable here and then calls Load and Rows on it. Each
            ' of those calls runs this getter and works on the table stored in ASPX_System_Conn.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal value As Object)
            ' Assigning replaces the object held in the Conn helper. This layer does not close or
            ' dispose the previous value first.
            ASPX_System_Conn.rs = value
        End Set
    End Property
    Public Property rs1() As Object
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs1 = value
        End Set
    End Property
    Public Property rs2() As Object
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.rs2 = value
        End Set
    End Property
    ''' <summary>
    ''' g_Key, like ProPrice, lives directly on ASPX_System_Conn rather than in the Const object
    ''' behind ASPX_System_Function, so it needs only the Conn helper to be built.
    ''' </summary>
    Public Property g_Key() As Object
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.g_Key = value
        End Set
    End Property
    Public Property ProPrice() As Object
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ProPrice = value
        End Set
    End Property
    ''' <summary>
    ''' IsSqlDataBase goes back to the Const chain, so it needs ASPX_System_Function and
    ''' ASPX_System_Const to be set as well as ASPX_System_Conn.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
        End Set
    End Property
    Public Property epaymin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = value
        End Set
    End Property
    Public Property DepositOutMin() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = value
        End Set
    End Property
    Public Property epay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = value
        End Set
    End Property
    Public Property epay_v_mid() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = value
        End Set
    End Property
    Public Property alipay_key() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = value
        End Set
    End Property
    Public Property alipay_email() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = value
        End Set
    End Property
    Public Property alipay_yck() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = value
        End Set
    End Property
    Public Property alipay_partner() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = value
        End Set
    End Property
    Public Property HDFKcity() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = value
        End Set
    End Property
    Public Property HDFKcityAll() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = value
        End Set
    End Property
    Public Property ProductFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = value
        End Set
    End Property
    Public Property NewFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = value
        End Set
    End Property
    Public Property OtherHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = value
        End Set
    End Property
    Public Property NewProHtmlName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = value
        End Set
    End Property
    Public Property ClassSeoFolder() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = value
        End Set
    End Property
    Public Property ClassSeoISPY() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = value
        End Set
    End Property
    Public Property ClassSeoOK() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = value
        End Set
    End Property
    Public Property PnoNews() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = value
        End Set
    End Property
    Public Property LookPic() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = value
        End Set
    End Property
    Public Property LookPicture() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = value
        End Set
    End Property
    Public Property OtherPicw() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = value
        End Set
    End Property
    Public Property OtherPich() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = value
        End Set
    End Property
    Public Property lookpage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = value
        End Set
    End Property
    Public Property looknewspage() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = value
        End Set
    End Property
    ''' <summary>
    ''' The cookie and session name properties from here on go through
    ''' ASPX_System_Conn.ASPX_System_SetCookies. They depend on the Conn helper being built, not on
    ''' a separate field of this page.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = value
        End Set
    End Property
    Public Property DEF_shopCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = value
        End Set
    End Property
    Public Property DEF_CartCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = value
        End Set
    End Property
    Public Property DEF_shopsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = value
        End Set
    End Property
    Public Property DEF_CommendCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = value
        End Set
    End Property
    Public Property DEF_HitCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = value
        End Set
    End Property
    Public Property DEF_POPerCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = value
        End Set
    End Property
    Public Property DEF_BrowseCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = value
        End Set
    End Property
    Public Property servName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = value
        End Set
    End Property
    Public Property Csbefore() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = value
        End Set
    End Property
    Public Property DEF_AdminCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = value
        End Set
    End Property
    Public Property DEF_Adminsession() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = value
        End Set
    End Property
    Public Property DEF_Adminrank() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = value
        End Set
    End Property
    Public Property DEF_tempCookies() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = value
        End Set
    End Property


    ''' <summary>
    ''' The members below only forward to a helper. This layer adds no checks, defaults or error
    ''' handling, so argument rules, return values and failures are those of the helper that is
    ''' called.
    ''' </summary>
    Public Sub OpenConn()
        ' When a helper whose host object is this page calls HtmlShop_Host_Class_Object.OpenConn,
        ' as _System_EMail does, late binding lands here. The call then continues into
        ' ASPX_System_Conn, so the helper and the page share one connection slot.
        Me.ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ' Calls from helpers take the same route as OpenConn. HtmlShop_Page_Init calls CloseConn
        ' once, after the last GetTabField count and before the statistics table is written.
        Me.ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' A Function with no As clause returns Object. The result is whatever was assigned to the
    ''' function name, and Nothing if the assignment were skipped.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = Me.ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
    End Function
    ''' <summary>
    ''' Arguments are passed on ByRef exactly as received, and this layer makes no copy. Whether the
    ''' caller's variable can be changed depends on the helper's own parameter declarations.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        Checkfile = Me.ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = Me.ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = Me.ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
        pinyin = Me.ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = Me.ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile)
        getFileContents = Me.ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        setFileContents = Me.ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Function opFileExist(ByRef strFilePathName)
        opFileExist = Me.ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath)
        opPathExist = Me.ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName)
        CreateTxtFile = Me.ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath)
        CreateDIR = Me.ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path)
        getHTTPPage = Me.ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url)
        GetBody = Me.ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = Me.ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        URLtoHTML = Me.ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = Me.ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        UpdateClassProNum = Me.ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = Me.ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        ' HtmlShop_Page_Init calls this once, after its loop over the overdue orders. It passes
        ' the same OverDays value that bound the query's @days parameter, and the return value
        ' becomes ACnum.
        AutoConfirm = Me.ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = Me.ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        JoinChar = Me.ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = Me.ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent)
        MessageError = Me.ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest and the text, date, random and URL functions after it go one level deeper,
    ''' through ASPX_System_FunctionGlobal inside ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        SafeRequest = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        FormatSQL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString)
        dvHTMLEncode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate)
        strGetTime = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Function strGetDate(ByRef dDate)
        strGetDate = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate)
        GetDateNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate)
        strGetTimeM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate)
        strGetYM = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS)
        strGetTimeDHMS = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum)
        GetRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        GetStrRandNum = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()
        CreateSerial = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    Public Function EnSunCode(ByRef strCryptThis)
        EnSunCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' HtmlShop_Page_Init calls this thirteen times, once per table, with an empty StrLimit and
        ' "COUNT(*)" as FieldName. It joins each result into a |-separated string, so every result
        ' is used as text there.
        GetTabField = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID)
        GetAllSortID = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum)
        GetGlobalSub = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        GetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        SeoGetRealURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL)
        AbsoluteURL = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        GetStr1D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' This one goes through ASPX_System_FunctionSystem rather than ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        GetAuctionRec = Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' ReplaceBadChar is served by the separately built ASPX_System_CheckAdmin helper, not by
    ''' anything under ASPX_System_Conn.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = Me.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' The stock, card and order functions from here on are served by ASPX_System_FunctionOrder.
    ''' </summary>
    Public Function UpdateStock(ByRef intProID, ByRef intNum, ByRef strProNeedInfo)
        UpdateStock = Me.ASPX_System_FunctionOrder.UpdateStock(intProID, intNum, strProNeedInfo)
    End Function
    Public Function UpdateOrderStock(ByRef strGoods)
        UpdateOrderStock = Me.ASPX_System_FunctionOrder.UpdateOrderStock(strGoods)
    End Function
    Public Function GetCardPWD1(ByRef intProID, ByRef intProNum, ByRef strOrderNo)
        GetCardPWD1 = Me.ASPX_System_FunctionOrder.GetCardPWD1(intProID, intProNum, strOrderNo)
    End Function
    Public Function GetCardPWD2(ByRef intProID, ByRef strCardNo, ByRef strOrderNo)
        GetCardPWD2 = Me.ASPX_System_FunctionOrder.GetCardPWD2(intProID, strCardNo, strOrderNo)
    End Function
    Public Function OrderCancel(ByRef strCardNo, ByRef strEXorderNo)
        OrderCancel = Me.ASPX_System_FunctionOrder.OrderCancel(strCardNo, strEXorderNo)
    End Function
    Public Function UPorderPayAll(ByRef strOrderNo, ByRef sngCash, ByRef intScore, ByRef intPoint, ByRef strOP)
        UPorderPayAll = Me.ASPX_System_FunctionOrder.UPorderPayAll(strOrderNo, sngCash, intScore, intPoint, strOP)
    End Function
    Public Function UpdateOrderSold(ByRef strGoods)
        ' HtmlShop_Page_Init passes CStr of the order's sid here, once per overdue order, before
        ' that buyer's message is sent.
        UpdateOrderSold = Me.ASPX_System_FunctionOrder.UpdateOrderSold(strGoods)
    End Function
    Public Function OrderDrawback(ByRef strGoods, ByRef strUname)
        OrderDrawback = Me.ASPX_System_FunctionOrder.OrderDrawback(strGoods, strUname)
    End Function
    Public Function OrderSorePOP()
        ' The And in HtmlShop_Page_Init calls this on every row, even when Recommender is empty,
        ' because VB's And evaluates both operands. The recommender line is written only when both
        ' sides are true.
        OrderSorePOP = Me.ASPX_System_FunctionOrder.OrderSorePOP()
    End Function
    ''' <summary>
    ''' The style, site, mail and message settings from here on read and write
    ''' ASPX_System_SystemConfig directly, one level deep. They need only that helper, not the Conn
    ''' chain.
    ''' </summary>
    Public Property StyleCss() As Object
        Get
            Return ASPX_System_SystemConfig.StyleCss
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.StyleCss = value
        End Set
    End Property
    Public Property StylePath() As Object
        Get
            Return ASPX_System_SystemConfig.StylePath
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.StylePath = value
        End Set
    End Property
    Public Property CssFileName() As Object
        Get
            Return ASPX_System_SystemConfig.CssFileName
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.CssFileName = value
        End Set
    End Property
    Public Property MainColor() As Object
        Get
            Return ASPX_System_SystemConfig.MainColor
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MainColor = value
        End Set
    End Property
    Public Property MainPic() As Object
        Get
            Return ASPX_System_SystemConfig.MainPic
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MainPic = value
        End Set
    End Property
    ''' <summary>
    ''' i is an inherited property, not a local. Page code that uses i without declaring its own i
    ''' reads and writes ASPX_System_SystemConfig.i.
    ''' </summary>
    Public Property i() As Object
        Get
            Return ASPX_System_SystemConfig.i
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.i = value
        End Set
    End Property
    Public Property StyleMain() As Object
        Get
            Return ASPX_System_SystemConfig.StyleMain
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.StyleMain = value
        End Set
    End Property
    Public Property PictureSize() As Object
        Get
            Return ASPX_System_SystemConfig.PictureSize
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.PictureSize = value
        End Set
    End Property
    Public Property MainWidth() As Object
        Get
            Return ASPX_System_SystemConfig.MainWidth
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MainWidth = value
        End Set
    End Property
    Public Property WebName() As Object
        Get
            ' _System_EMail uses WebName as the display name of the sender address. It reads the
            ' value from a _System_SystemConfig it builds itself, not through this property.
            Return ASPX_System_SystemConfig.WebName
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebName = value
        End Set
    End Property
    Public Property WebDomain() As Object
        Get
            Return ASPX_System_SystemConfig.WebDomain
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebDomain = value
        End Set
    End Property
    Public Property WebContact() As Object
        Get
            Return ASPX_System_SystemConfig.WebContact
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebContact = value
        End Set
    End Property
    Public Property WebLogo() As Object
        Get
            Return ASPX_System_SystemConfig.WebLogo
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebLogo = value
        End Set
    End Property
    Public Property WebBannerHTML() As Object
        Get
            Return ASPX_System_SystemConfig.WebBannerHTML
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebBannerHTML = value
        End Set
    End Property
    Public Property WebNotify() As Object
        Get
            Return ASPX_System_SystemConfig.WebNotify
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.WebNotify = value
        End Set
    End Property
    Public Property OPTsearch() As Object
        Get
            Return ASPX_System_SystemConfig.OPTsearch
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.OPTsearch = value
        End Set
    End Property
    Public Property RegMsg() As Object
        Get
            Return ASPX_System_SystemConfig.RegMsg
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.RegMsg = value
        End Set
    End Property
    Public Property MemShop() As Object
        Get
            Return ASPX_System_SystemConfig.MemShop
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MemShop = value
        End Set
    End Property
    Public Property orderbyPRO() As Object
        Get
            Return ASPX_System_SystemConfig.orderbyPRO
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.orderbyPRO = value
        End Set
    End Property
    Public Property RegScore() As Object
        Get
            Return ASPX_System_SystemConfig.RegScore
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.RegScore = value
        End Set
    End Property
    Public Property RecScore() As Object
        Get
            ' HtmlShop_Page_Init reads this once per page load through Val to get RecPointAG, the
            ' percentage applied to each order's PayAll.
            Return ASPX_System_SystemConfig.RecScore
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.RecScore = value
        End Set
    End Property
    Public Property Score2Desposit() As Object
        Get
            Return ASPX_System_SystemConfig.Score2Desposit
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.Score2Desposit = value
        End Set
    End Property
    Public Property DeliveryMin() As Object
        Get
            Return ASPX_System_SystemConfig.DeliveryMin
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.DeliveryMin = value
        End Set
    End Property
    Public Property Score2VIP() As Object
        Get
            Return ASPX_System_SystemConfig.Score2VIP
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.Score2VIP = value
        End Set
    End Property
    Public Property DFneedFee() As Object
        Get
            Return ASPX_System_SystemConfig.DFneedFee
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.DFneedFee = value
        End Set
    End Property
    Public Property Income2Desposit() As Object
        Get
            Return ASPX_System_SystemConfig.Income2Desposit
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.Income2Desposit = value
        End Set
    End Property
    Public Property RegNeedPass() As Object
        Get
            Return ASPX_System_SystemConfig.RegNeedPass
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.RegNeedPass = value
        End Set
    End Property
    Public Property RegPassTimes() As Object
        Get
            Return ASPX_System_SystemConfig.RegPassTimes
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.RegPassTimes = value
        End Set
    End Property
    Public Property ExitTimes() As Object
        Get
            Return ASPX_System_SystemConfig.ExitTimes
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.ExitTimes = value
        End Set
    End Property
    Public Property NewProDate() As Object
        Get
            Return ASPX_System_SystemConfig.NewProDate
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.NewProDate = value
        End Set
    End Property
    Public Property MailSMTP() As Object
        Get
            ' _System_EMail reads MailSMTP from its own _System_SystemConfig. A value starting
            ' with / or ~ makes it drop mails into a folder. Any other value is split as host:port
            ' after ":25" is appended. So "mailhost" uses port 25, and "mailhost:587" becomes
            ' "mailhost:587:25" and uses 587.
            Return ASPX_System_SystemConfig.MailSMTP
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MailSMTP = value
        End Set
    End Property
    Public Property MailName() As Object
        Get
            ' _System_EMail uses this one value three ways: as the SMTP login name, as eloginaddr,
            ' and as the sender address. When it is empty, no credentials are set and the sender
            ' falls back to a fixed local address.
            Return ASPX_System_SystemConfig.MailName
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MailName = value
        End Set
    End Property
    Public Property MailPWD() As Object
        Get
            ' _System_EMail uses this as the SMTP credential password, and only when MailName is
            ' not empty.
            Return ASPX_System_SystemConfig.MailPWD
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MailPWD = value
        End Set
    End Property
    Public Property MailSign() As Object
        Get
            Return ASPX_System_SystemConfig.MailSign
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MailSign = value
        End Set
    End Property
    Public Property MailType() As Object
        Get
            Return ASPX_System_SystemConfig.MailType
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MailType = value
        End Set
    End Property
    Public Property OtherSet() As Object
        Get
            ' HtmlShop_Page_Init reads only the leading number of this setting, through Val, as
            ' the day count for auto-confirmation.
            Return ASPX_System_SystemConfig.OtherSet
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.OtherSet = value
        End Set
    End Property
    Public Property GBookEditTerm() As Object
        Get
            Return ASPX_System_SystemConfig.GBookEditTerm
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.GBookEditTerm = value
        End Set
    End Property
    Public Property MsgSet() As Object
        Get
            Return ASPX_System_SystemConfig.MsgSet
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MsgSet = value
        End Set
    End Property
    ''' <summary>
    ''' Like i, an undeclared j in page code resolves to this property, so it writes into
    ''' ASPX_System_SystemConfig.
    ''' </summary>
    Public Property j() As Object
        Get
            Return ASPX_System_SystemConfig.j
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.j = value
        End Set
    End Property
    Public Property MsgSubject() As Object
        Get
            Return ASPX_System_SystemConfig.MsgSubject
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.MsgSubject = value
        End Set
    End Property
    Public Property HTMLon() As Object
        Get
            Return ASPX_System_SystemConfig.HTMLon
        End Get
        Set(ByVal value As Object)
            ASPX_System_SystemConfig.HTMLon = value
        End Set
    End Property
    ''' <summary>
    ''' The message and email functions are served by ASPX_System_FunctionMessage.
    ''' </summary>
    Public Function MsgReplaceGlobal(ByRef strSubject, ByRef strUname)
        MsgReplaceGlobal = Me.ASPX_System_FunctionMessage.MsgReplaceGlobal(strSubject, strUname)
    End Function
    Public Function ShopSendMsg(ByRef strToUname, ByRef strTitle, ByRef strSubject, ByRef intType, ByRef strFromName)
        ShopSendMsg = Me.ASPX_System_FunctionMessage.ShopSendMsg(strToUname, strTitle, strSubject, intType, strFromName)
    End Function
    Public Function ShopSendEmail(ByRef strToEmail, ByRef strTitle, ByRef strSubject)
        ShopSendEmail = Me.ASPX_System_FunctionMessage.ShopSendEmail(strToEmail, strTitle, strSubject)
    End Function
    Public Function ShopSendAutoMsg(ByRef intMsgID, ByRef strToUname, ByRef strText)
        ' HtmlShop_Page_Init calls this with message id 5, the buyer's username and a short text
        ' naming the order's sid, once for each overdue order in the query result.
        ShopSendAutoMsg = Me.ASPX_System_FunctionMessage.ShopSendAutoMsg(intMsgID, strToUname, strText)
    End Function
    ''' <summary>
    ''' This property reads and writes ASPX_System_Version, the last helper built in
    ''' HtmlShop_InitIncludeFiles.
    ''' </summary>
    Public Property Str_Soft_Version() As Object
        Get
            Return ASPX_System_Version.Str_Soft_Version
        End Get
        Set(ByVal value As Object)
            ASPX_System_Version.Str_Soft_Version = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the six helpers that back every forwarded member of this page. If one constructor or
    ''' init call throws, the helpers after it are never assigned and their forwarded members fail.
    ''' Calling this again replaces the helpers without calling HtmlShop_UnloadIncludeFiles on the
    ''' old ones.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' Conn is built first because most forwarded properties and functions here reach their
        ' target through it, including the constants, cookie names, file, paging and date helpers.
        ASPX_System_Conn = New _System_Conn()
        ' Each helper gets the host object before its own HtmlShop_InitIncludeFiles runs, so the
        ' host is already set during that call. The same pattern repeats for every helper below.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ' Conn's own init runs before any other helper exists. On a first load, anything it does
        ' through the host object can use only the page members that forward to Conn. The
        ' CheckAdmin, order, config, message and version members still reach Nothing at that
        ' point.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ' CheckAdmin is built only after Conn has finished its init, so its own init can already
        ' use every Conn-backed member of the host page.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionOrder = New _System_FunctionOrder()
        ASPX_System_FunctionOrder.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_FunctionOrder.HtmlShop_InitIncludeFiles()
        ' SystemConfig comes fourth. On a first load, the style, site, mail and message properties
        ' of this page are still unusable while Conn, CheckAdmin and FunctionOrder initialise.
        ASPX_System_SystemConfig = New _System_SystemConfig()
        ASPX_System_SystemConfig.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionMessage = New _System_FunctionMessage()
        ASPX_System_FunctionMessage.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_FunctionMessage.HtmlShop_InitIncludeFiles()
        ASPX_System_Version = New _System_Version()
        ASPX_System_Version.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ' Once this returns without throwing, all six fields are set and every forwarded member of
        ' this page can be reached.
        ASPX_System_Version.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Releases the helpers in the order they were built. Calling this before
    ''' HtmlShop_InitIncludeFiles, or a second time, throws on the first line because
    ''' ASPX_System_Conn is already Nothing. If one helper's unload throws, the helpers after it
    ''' keep their references.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Conn is released first, while the other five helpers still exist. During its unload, the
        ' page's members that forward to those helpers still work.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Once a field is cleared, any forwarded member that goes through it throws
        ' NullReferenceException rather than reaching a released helper.
        ASPX_System_Conn = Nothing
        ' ASPX_System_Conn is already Nothing here. CheckAdmin's unload, and each one after it,
        ' fails on any page member that forwards through Conn.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_FunctionOrder.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionOrder = Nothing
        ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles()
        ' From here on, the style, site, mail and message settings of this page throw, and the
        ' message helper unloads next with SystemConfig already gone.
        ASPX_System_SystemConfig = Nothing
        ASPX_System_FunctionMessage.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionMessage = Nothing
        ASPX_System_Version.HtmlShop_UnloadIncludeFiles()
        ' After this line every helper field is Nothing again. A later HtmlShop_InitIncludeFiles
        ' call starts from the same state as a fresh page.
        ASPX_System_Version = Nothing
    End Sub
    ''' <summary>
    ''' Helpers are built only here, on Load, so code that runs during the Init stage or earlier
    ''' finds every helper field still Nothing, and any forwarded member there fails with
    ''' NullReferenceException.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must come before HtmlShop_InitIncludeFiles, which copies HtmlShop_Host_Class_Object
        ' into each helper. With the two lines swapped, every helper on a first load would receive
        ' Nothing instead of this page.
        HtmlShop_Host_Class_Object = Me
        ' Builds the six helpers. If this throws, HtmlShop_Page_Init is never reached and none of
        ' its output is written.
        Me.HtmlShop_InitIncludeFiles()
        ' This runs last, after all six helpers exist, so it can use any property or function this
        ' class forwards.
        Me.HtmlShop_Page_Init()
    End Sub
    ''' <summary>
    ''' The admin's home page. It first confirms the orders sent more than OverDays days ago (the
    ''' number the shop setting OtherSet starts with; 0 or none leaves orders alone), giving each
    ''' order its award: the buyer's score, and to the member who brought the buyer RecPoint
    ''' points, RecPointAG (the shop setting RecScore) percent of what the order came to. Then it
    ''' tells each buyer with the automatic message MsgSet(5) (订单完成), and shows the counts of the
    ''' shop's records. The goods of each order it confirms count as sold.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' row, names and k are untyped locals. row takes each DataRow of the query result, names
        ' holds the label/count array, and k is the index into it.
        Dim row, names, k
        ' The connection must be open before the MySqlCommand below is created with conn and
        ' executed. The GetTabField counts later in the method also run while it is open.
        OpenConn()
        ' Starts the HTML document. Everything below writes into the same response body, so the
        ' auto-confirm messages appear above the statistics table.
        Response.Write("<html><head><meta charset=""utf-8""><title>管理首页</title></head><body><h3>管理首页</h3>")
        ' Val keeps only the leading number, so a setting of "7|1" gives 7. Text with no leading
        ' digits gives 0, which skips auto-confirmation entirely.
        OverDays = Val(OtherSet)
        ' Zero and negative values both skip the query, the recommender lines, the messages and
        ' AutoConfirm. Only the statistics are shown then.
        If OverDays > 0 Then
            ' Picks orders in state 3 whose SendTime is older than @days days. The LEFT JOINs keep
            ' orders whose buyer, recommender or grade rows are missing. The recommender is the
            ' order's POPer when non-empty, otherwise the buyer's Recommender. ru is that
            ' recommender's user row and r is its grade. goods is a correlated subquery over
            ' HtmlShop_OrderGoods for the same sid.
            m_SQL = New MySqlConnector.MySqlCommand("SELECT o.sid, o.username, o.PayAll, o.AwardSet, IF(o.POPer<>'', o.POPer, IFNULL(u.Recommender, '')) AS Recommender, IFNULL(r.GradeName, '') AS RecGroupName, " & _
                "(SELECT GROUP_CONCAT(g.id) FROM HtmlShop_OrderGoods g WHERE g.sid=o.sid) AS goods FROM HtmlShop_Order o LEFT JOIN HtmlShop_User u ON u.username=o.username " & _
                "LEFT JOIN HtmlShop_User ru ON ru.username=IF(o.POPer<>'', o.POPer, u.Recommender) LEFT JOIN HtmlShop_Grade r ON r.id=ru.grade " & _
                "WHERE o.state=3 AND o.SendTime < NOW() - INTERVAL @days DAY", conn)
            ' The day count goes in as a parameter, not into the SQL text. With OverDays 7 the
            ' cutoff is NOW() - INTERVAL 7 DAY, so an order sent 8 days ago matches and one sent 6
            ' days ago does not.
            m_SQL.Parameters.AddWithValue("@days", OverDays)
            ' Replaces the shared rs slot in the Conn helper with a fresh DataTable. Any recordset
            ' stored there before is no longer reachable through rs.
            rs = New System.Data.DataTable()
            ' DataTable.Load consumes the reader and buffers every row before the loop starts. The
            ' per-order calls below then run after this query's results have all been read.
            rs.Load(m_SQL.ExecuteReader())
            ' Computed once outside the loop, so every order in this run uses the same percentage
            ' even if RecScore changes during the loop.
            RecPointAG = Val(RecScore)
            ' With no matching rows the loop body never runs, but AutoConfirm is still called
            ' after it.
            For Each row In rs.Rows
                ' The "" & prefix turns a NULL goods list into an empty string. PayAll and
                ' AwardSet are copied as they come from the row.
                username = row("username") : goods = "" & row("goods") : PayAll = row("PayAll") : AwardSet = row("AwardSet")
                ' Both columns come through IFNULL in the query, so they are strings here even
                ' when the joins find nothing.
                Recommender = row("Recommender") : RecGroupName = row("RecGroupName")
                ' For example, PayAll 120 with RecPointAG 3 gives 3.6, and Int stores 3.
                RecPoint = Int(PayAll * RecPointAG / 100)
                ' Writes one paragraph naming the order sid, the recommender and, when present,
                ' the grade in full-width parentheses, followed by RecPoint. The recommender and
                ' grade name pass through Server.HtmlEncode. The sid and RecPoint are written as
                ' they are.
                If OrderSorePOP() And Recommender <> "" Then Response.Write("<p>订单 " & row("sid") & "：推荐人 " & Server.HtmlEncode(Recommender) & IIf(RecGroupName <> "", "（" & Server.HtmlEncode(RecGroupName) & "）", "") & " 得 " & RecPoint & " 点。</p>")
                ' Runs for every overdue row, whether or not a recommender line was written for
                ' it.
                UpdateOrderSold(CStr(row("sid")))
                ' The buyer is messaged after the order is marked, in the same pass of the loop,
                ' so each confirmed order gets one message.
                ShopSendAutoMsg(5, username, "订单 " & row("sid"))
            Next
            ' ACnum takes AutoConfirm's return value. Whether that count equals the number of rows
            ' looped over depends on AutoConfirm.
            ACnum = AutoConfirm(OverDays)
            ' For example, ACnum 4 and OverDays 7 produce a message that 4 orders shipped more
            ' than 7 days ago were confirmed.
            Response.Write("<p class=""msg"">已自动确认 " & ACnum & " 个发货超过 " & OverDays & " 天的订单。</p>")
        End If
        ' The thirteen counts run whether or not auto-confirmation ran, and all of them run before
        ' CloseConn.
        m_ManageNumber = GetTabField("HtmlShop_Admin", "", "COUNT(*)")
        m_FriendLinkNumber = GetTabField("HtmlShop_Link", "", "COUNT(*)")
        m_GuestNumber = GetTabField("HtmlShop_GuestBook", "", "COUNT(*)")
        m_NewsNumber = GetTabField("HtmlShop_News", "", "COUNT(*)")
        m_UserNumber = GetTabField("HtmlShop_User", "", "COUNT(*)")
        m_OrderAll = GetTabField("HtmlShop_Order", "", "COUNT(*)")
        m_Product = GetTabField("HtmlShop_Product", "", "COUNT(*)")
        m_Template = GetTabField("HtmlShop_Template", "", "COUNT(*)")
        m_TradeMark = GetTabField("HtmlShop_Mark", "", "COUNT(*)")
        m_Class = GetTabField("HtmlShop_Class", "", "COUNT(*)")
        m_Auction = GetTabField("HtmlShop_Auction", "", "COUNT(*)")
        m_NewSort = GetTabField("HtmlShop_NewsClass", "", "COUNT(*)")
        m_vote = GetTabField("HtmlShop_Vote", "", "COUNT(*)")
        ' Closed after the last count. The table below uses only values already stored in the m_
        ' fields, so no database access follows.
        CloseConn()
        ' Builds one array that alternates label and count. The 13 pairs give 26 elements, indexes
        ' 0 to 25. Pairing depends on position, so a label or count containing | would shift every
        ' later pair.
        names = Split("管理员|" & m_ManageNumber & "|友情链接|" & m_FriendLinkNumber & "|留言|" & m_GuestNumber & "|新闻|" & m_NewsNumber & "|会员|" & m_UserNumber & "|订单|" & m_OrderAll & "|商品|" & m_Product & _
            "|模板|" & m_Template & "|品牌|" & m_TradeMark & "|商品分类|" & m_Class & "|拍卖|" & m_Auction & "|新闻分类|" & m_NewSort & "|投票|" & m_vote, "|")
        Response.Write("<table border=""1"">")
        ' k takes 0, 2, ... 24, so names(k) is always a label and names(k + 1) its count, ending
        ' at index 25.
        For k = 0 To UBound(names) Step 2
            ' Labels and counts are written as they are, without HTML encoding, one table row per
            ' pair.
            Response.Write("<tr><td>" & names(k) & "</td><td class=""count"">" & names(k + 1) & "</td></tr>")
        Next
        ' Closes the table and the HTML document opened at the start of the method.
        Response.Write("</table></body></html>")
    End Sub
End Class
