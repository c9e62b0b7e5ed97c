Partial Public Class _System_Save
  Inherits System.Web.UI.Page
  ''' <summary>
  ''' Holds the page itself once Page_Load has run, and is Nothing before that. Like the other
  ''' public fields it is untyped, so calls made through it are late-bound.
  ''' </summary>
  Public HtmlShop_Host_Class_Object
  ''' <summary>
  ''' Holds the posted HtmlShop_Action form value. HtmlShop_Page_Init matches it against the action
  ''' names in its Select Case and also checks it again after the update to decide whether to send
  ''' an automatic message.
  ''' </summary>
  Public HtmlShop_Action
  ''' <summary>
  ''' Working state for the save logic. All of these fields are untyped and start as Nothing, so
  ''' code that reads one before assigning it gets Nothing rather than a zero or an empty string.
  ''' </summary>
  Public sid, goods, username, state, df, rss, Recommender, AwardSet, OrderLog, RecGroupName, RecPointAG, RecPoint, dway, dfee, adjust, adminsay, Dname, Dtel, Dpostcode, Daddress, tempA
  ''' <summary>
  ''' msg1, msg2 and msg3 hold the Msg action's title, its body after MsgReplaceGlobal, and the
  ''' e-mail switch. msg holds the amount OrderDrawback returns, and PayAll holds the recomputed
  ''' order total.
  ''' </summary>
  Public tempB, msg1, msg2, msg3, PayAll, DPway, POPer, addscore, msg
  ''' <summary>
  ''' t collects the text of the log line that UPorderPayAll receives after AdminUserName.
  ''' AdminUserName is used both as the sender of member messages and as the prefix of that log
  ''' line.
  ''' </summary>
  Public NeedInfo, ProNeedInfo, i, temp, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode, t
  ''' <summary>
  ''' Unlike the untyped working fields above, the five module references are typed, so calls
  ''' through them bind early. HtmlShop_InitIncludeFiles fills all five, and
  ''' HtmlShop_UnloadIncludeFiles clears all five.
  ''' </summary>
  Public ASPX_System_Conn As _System_Conn
  Public ASPX_System_CheckAdmin As _System_CheckAdmin
  Public ASPX_System_SystemConfig As _System_SystemConfig
  Public ASPX_System_FunctionOrder As _System_FunctionOrder
  Public ASPX_System_FunctionMessage As _System_FunctionMessage
  ''' <summary>
  ''' Creates the five modules in a fixed order. Each module gets the host reference before its own
  ''' HtmlShop_InitIncludeFiles runs, so that call can already reach the page. Conn comes first
  ''' because most properties below read through ASPX_System_Conn and the objects nested in it.
  ''' </summary>
  Public Sub HtmlShop_InitIncludeFiles()
    ASPX_System_Conn = New _System_Conn()
    ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_Conn.HtmlShop_InitIncludeFiles()
    ' The admin-check module is set up second. Of the helpers on this page, only ReplaceBadChar
    ' forwards to it.
    ASPX_System_CheckAdmin = New _System_CheckAdmin()
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    ' The site-config module backs the style, site, mail and message properties further down.
    ASPX_System_SystemConfig = New _System_SystemConfig()
    ASPX_System_SystemConfig.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_SystemConfig.HtmlShop_InitIncludeFiles()
    ' The order module backs the stock, card, payment, refund and award wrappers that the save
    ' logic calls.
    ASPX_System_FunctionOrder = New _System_FunctionOrder()
    ASPX_System_FunctionOrder.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_FunctionOrder.HtmlShop_InitIncludeFiles()
    ' The message module is created last. HtmlShop_Page_Init uses it for member messages, e-mail
    ' and automatic state messages.
    ASPX_System_FunctionMessage = New _System_FunctionMessage()
    ASPX_System_FunctionMessage.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
    ASPX_System_FunctionMessage.HtmlShop_InitIncludeFiles()
  End Sub
  ''' <summary>
  ''' Releases the modules in the order they were created and clears each field. Calling this before
  ''' HtmlShop_InitIncludeFiles, or calling it twice, throws a NullReferenceException at the first
  ''' module. After it has run, every forwarding member of this page throws as well.
  ''' </summary>
  Public Sub HtmlShop_UnloadIncludeFiles()
    ' Each module's own unload runs before its field is cleared, so the module can still use its
    ' state while it releases it.
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = Nothing
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = Nothing
    ASPX_System_SystemConfig.HtmlShop_UnloadIncludeFiles()
    ASPX_System_SystemConfig = Nothing
    ASPX_System_FunctionOrder.HtmlShop_UnloadIncludeFiles()
    ASPX_System_FunctionOrder = Nothing
    ASPX_System_FunctionMessage.HtmlShop_UnloadIncludeFiles()
    ASPX_System_FunctionMessage = Nothing
  End Sub
  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' The host reference must be set before HtmlShop_InitIncludeFiles, because that method copies
    ' it into each module. If the two lines were swapped, every module would receive Nothing on
    ' this request.
    HtmlShop_Host_Class_Object = Me
    ' The modules are created before HtmlShop_Page_Init runs, so the page logic can use the
    ' forwarding properties and functions below. Each of those dereferences a module field.
    HtmlShop_InitIncludeFiles()
    HtmlShop_Page_Init()
  End Sub
  ''' <summary>
  ''' This property is Shared and reads straight from app. Unlike the members below, it works
  ''' without an instance and before Page_Load.
  ''' </summary>
  Public Shared ReadOnly Property QShopWebCode0()
    Get
      ' Shared members cannot reach the instance module fields, so both code properties read app
      ' directly instead of going through a module.
      Return app.Public_Const_QShopWebCode0
    End Get
  End Property
  Public Shared ReadOnly Property QShopWebCode1()
    Get
      Return app.Public_Const_QShopWebCode1
    End Get
  End Property
  ''' <summary>
  ''' From here on the properties hold no value of their own: get and set go straight to the module.
  ''' A set made here is therefore seen by every other user of that module. Reading any of them
  ''' before HtmlShop_InitIncludeFiles throws a NullReferenceException.
  ''' </summary>
  Public Property conn()
    Get
      ' HtmlShop_Page_Init hands this object to each MySqlCommand it builds. The connection has to
      ' be opened by OpenConn first, because ExecuteReader and ExecuteNonQuery need an open
      ' connection.
      Return ASPX_System_Conn.conn
    End Get
    Set(ByVal value)
      ASPX_System_Conn.conn = value
    End Set
  End Property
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
  ''' rs, rs1 and rs2 are single slots on the connection module, and assigning one here replaces the
  ''' one the module holds. Nested work that uses the same slot overwrites the outer work's
  ''' recordset.
  ''' </summary>
  Public Property rs()
    Get
      ' HtmlShop_Page_Init stores the loaded order DataTable here and keeps reading rs.Rows(0)
      ' after it calls the order and message helpers. The original state, SumPay, RealPay and
      ' AwardSet values are therefore whatever this slot holds at the moment each read happens.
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
      ' This is a shared text slot on the connection module. The save logic builds its SQL in its
      ' own fields and does not use it.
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
  ''' These settings live three levels down, in the constants object of the function object of the
  ''' connection module. Each access walks that whole chain, so if any link is Nothing the access
  ''' throws.
  ''' </summary>
  Public Property IsSqlDataBase()
    Get
      ' The save logic creates MySqlConnector commands directly and never reads this flag, so
      ' changing it has no effect on the queries in HtmlShop_Page_Init.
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
      ' This getter and setter walk the same three-level chain as the other constants. A change
      ' made here is seen by every later reader of the constants object.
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
  ''' Cookie and session names come from the cookie module nested in the connection module, not from
  ''' the site-config module.
  ''' </summary>
  Public Property MyHost()
    Get
      ' Each cookie and session property reads through ASPX_System_SetCookies. If the connection
      ' module has not built that object, every one of these accessors throws.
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
  ''' The connection module opens and closes the connection. This page keeps no connection of its
  ''' own, so conn above reflects whatever that module holds.
  ''' </summary>
  Public Sub OpenConn()
    ' HtmlShop_Page_Init calls this once before its first query. It calls CloseConn before each
    ' MessageError it raises and before the final redirect.
    ASPX_System_Conn.OpenConn()
  End Sub
  Public Sub CloseConn()
    ASPX_System_Conn.CloseConn()
  End Sub
  ''' <summary>
  ''' The helper functions below pass their arguments on ByRef. If the module function also takes a
  ''' parameter ByRef and assigns to it, the caller's variable changes as well. Results come back
  ''' untyped.
  ''' </summary>
  Public Function CheckSytavexHtmlShop()
    Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
  End Function
  Public Function Checkfile(ByRef Filepath)
    ' Checkfile, like the other helpers, passes its argument ByRef. A variable handed in here may
    ' therefore come back changed if the module function assigns to its parameter.
    Return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
  End Function
  Public Function ReadText(ByRef Fileurl, ByRef Charset)
    Return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
  End Function
  Public Function getEnglish(ByRef HtmlShop_Str)
    Return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
  End Function
  Public Function pinyin(ByRef chinese)
    Return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
  End Function
  Public Function ReplaceConstChar(ByRef strChar)
    Return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
  End Function
  Public Function getFileContents(ByRef strIncludeFile)
    Return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
  End Function
  Public Function setFileContents(ByRef strIncludeFile, ByRef text)
    Return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
  End Function
  Public Function opFileExist(ByRef strFilePathName)
    Return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
  End Function
  Public Function opPathExist(ByRef strFilePath)
    Return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
  End Function
  Public Function CreateTxtFile(ByRef strFilePathName)
    Return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
  End Function
  Public Function CreateDIR(ByRef LocalPath)
    Return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
  End Function
  Public Function getHTTPPage(ByRef Path)
    Return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
  End Function
  Public Function GetBody(ByRef url)
    Return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
  End Function
  Public Function BytesToBstr(ByRef body, ByRef Cset)
    Return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
  End Function
  Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
    Return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
  End Function
  Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
    Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
  End Function
  Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
    Return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
  End Function
  Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
    Return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
  End Function
  Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
    Return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
  End Function
  Public Function UpdateClassProNum()
    Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
  End Function
  Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
    Return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
  End Function
  Public Function AutoConfirm(ByRef intDays)
    Return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
  End Function
  Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
    Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
  End Function
  Public Function JoinChar(ByRef strUrl)
    Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
  End Function
  Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
    Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
  End Function
  Public Function MessageError(ByRef ErrorContent)
    ' HtmlShop_Page_Init closes the connection before each call to this, so the error path does
    ' not leave the module's connection open.
    Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
  End Function
  ''' <summary>
  ''' The request and SQL formatting helpers come from the global function object, one level deeper
  ''' than the helpers above.
  ''' </summary>
  Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
    ' The value is read and converted by the global function object according to ParaType. This
    ' page reads its own form fields through Request.Form instead.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
  End Function
  Public Function FormatSQL(ByRef strChar)
    ' HtmlShop_Page_Init runs sid, username and the posted goods list through this before placing
    ' them inside quoted literals in the WHERE text it hands to GetTabField.
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
  End Function
  Public Function disHTMLEncode2(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
  End Function
  Public Function HTMLEncode2(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
  End Function
  Public Function dvHTMLEncode(ByRef fString)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
  End Function
  Public Function strGetTime(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
  End Function
  Public Function strGetDate(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
  End Function
  Public Function GetDateNum(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
  End Function
  Public Function strGetTimeM(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
  End Function
  Public Function strGetYM(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
  End Function
  Public Function strGetTimeHN(ByRef dDate)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
  End Function
  Public Function strGetTimeDHMS(ByRef intTimeS)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
  End Function
  Public Function GetRandNum(ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
  End Function
  Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
  End Function
  Public Function CreateSerial()
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
  End Function
  Public Function EnSunCode(ByRef strCryptThis)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
  End Function
  Public Function DeSytavexKeyCode(ByRef strEncrypted)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
  End Function
  Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
  End Function
  Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
    ' StrLimit is inserted as raw WHERE text and FieldName as a select expression. This is why
    ' HtmlShop_Page_Init can ask for aggregates such as GROUP_CONCAT(id) and COUNT(*). It compares
    ' the COUNT(*) result with the string "0".
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
  End Function
  Public Function GetAllSortID(ByRef intClassID)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
  End Function
  Public Function ReplaceGLable(ByRef strCode)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
  End Function
  Public Function GetGlobalSub(ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
  End Function
  Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
  End Function
  Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
  End Function
  Public Function AbsoluteURL(ByRef strURL)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
  End Function
  Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
  End Function
  Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
  End Function
  ''' <summary>
  ''' This one is served by the system function object, not the global one.
  ''' </summary>
  Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
  End Function
  ''' <summary>
  ''' This is the only helper taken from the admin-check module rather than the connection module.
  ''' </summary>
  Public Function ReplaceBadChar(ByRef strChar)
    ' ReplaceBadChar is the one helper on this page that needs ASPX_System_CheckAdmin. If only
    ' that module were missing, this call would throw while the connection helpers would still
    ' work.
    Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
  End Function
  ''' <summary>
  ''' Style, site, mail and message settings are read from the site-config module and reflect
  ''' whatever that module holds at the time of the read.
  ''' </summary>
  Public Property StyleCss()
    Get
      Return ASPX_System_SystemConfig.StyleCss
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.StyleCss = value
    End Set
  End Property
  Public Property StylePath()
    Get
      Return ASPX_System_SystemConfig.StylePath
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.StylePath = value
    End Set
  End Property
  Public Property CssFileName()
    Get
      Return ASPX_System_SystemConfig.CssFileName
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.CssFileName = value
    End Set
  End Property
  Public Property MainColor()
    Get
      Return ASPX_System_SystemConfig.MainColor
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MainColor = value
    End Set
  End Property
  Public Property MainPic()
    Get
      Return ASPX_System_SystemConfig.MainPic
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MainPic = value
    End Set
  End Property
  Public Property StyleMain()
    Get
      Return ASPX_System_SystemConfig.StyleMain
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.StyleMain = value
    End Set
  End Property
  Public Property PictureSize()
    Get
      Return ASPX_System_SystemConfig.PictureSize
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.PictureSize = value
    End Set
  End Property
  Public Property MainWidth()
    Get
      Return ASPX_System_SystemConfig.MainWidth
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MainWidth = value
    End Set
  End Property
  Public Property WebName()
    Get
      Return ASPX_System_SystemConfig.WebName
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebName = value
    End Set
  End Property
  Public Property WebDomain()
    Get
      Return ASPX_System_SystemConfig.WebDomain
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebDomain = value
    End Set
  End Property
  Public Property WebContact()
    Get
      Return ASPX_System_SystemConfig.WebContact
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebContact = value
    End Set
  End Property
  Public Property WebLogo()
    Get
      Return ASPX_System_SystemConfig.WebLogo
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebLogo = value
    End Set
  End Property
  Public Property WebBannerHTML()
    Get
      Return ASPX_System_SystemConfig.WebBannerHTML
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebBannerHTML = value
    End Set
  End Property
  Public Property WebNotify()
    Get
      Return ASPX_System_SystemConfig.WebNotify
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.WebNotify = value
    End Set
  End Property
  Public Property OPTsearch()
    Get
      Return ASPX_System_SystemConfig.OPTsearch
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.OPTsearch = value
    End Set
  End Property
  Public Property RegMsg()
    Get
      Return ASPX_System_SystemConfig.RegMsg
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.RegMsg = value
    End Set
  End Property
  Public Property MemShop()
    Get
      Return ASPX_System_SystemConfig.MemShop
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MemShop = value
    End Set
  End Property
  Public Property orderbyPRO()
    Get
      Return ASPX_System_SystemConfig.orderbyPRO
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.orderbyPRO = value
    End Set
  End Property
  Public Property RegScore()
    Get
      Return ASPX_System_SystemConfig.RegScore
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.RegScore = value
    End Set
  End Property
  Public Property RecScore()
    Get
      Return ASPX_System_SystemConfig.RecScore
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.RecScore = value
    End Set
  End Property
  Public Property Score2Desposit()
    Get
      Return ASPX_System_SystemConfig.Score2Desposit
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.Score2Desposit = value
    End Set
  End Property
  Public Property DeliveryMin()
    Get
      Return ASPX_System_SystemConfig.DeliveryMin
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.DeliveryMin = value
    End Set
  End Property
  Public Property Score2VIP()
    Get
      Return ASPX_System_SystemConfig.Score2VIP
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.Score2VIP = value
    End Set
  End Property
  Public Property DFneedFee()
    Get
      Return ASPX_System_SystemConfig.DFneedFee
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.DFneedFee = value
    End Set
  End Property
  Public Property Income2Desposit()
    Get
      Return ASPX_System_SystemConfig.Income2Desposit
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.Income2Desposit = value
    End Set
  End Property
  Public Property RegNeedPass()
    Get
      Return ASPX_System_SystemConfig.RegNeedPass
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.RegNeedPass = value
    End Set
  End Property
  Public Property RegPassTimes()
    Get
      Return ASPX_System_SystemConfig.RegPassTimes
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.RegPassTimes = value
    End Set
  End Property
  Public Property ExitTimes()
    Get
      Return ASPX_System_SystemConfig.ExitTimes
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.ExitTimes = value
    End Set
  End Property
  Public Property NewProDate()
    Get
      Return ASPX_System_SystemConfig.NewProDate
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.NewProDate = value
    End Set
  End Property
  Public Property MailSMTP()
    Get
      Return ASPX_System_SystemConfig.MailSMTP
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MailSMTP = value
    End Set
  End Property
  Public Property MailName()
    Get
      Return ASPX_System_SystemConfig.MailName
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MailName = value
    End Set
  End Property
  Public Property MailPWD()
    Get
      Return ASPX_System_SystemConfig.MailPWD
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MailPWD = value
    End Set
  End Property
  Public Property MailSign()
    Get
      Return ASPX_System_SystemConfig.MailSign
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MailSign = value
    End Set
  End Property
  Public Property MailType()
    Get
      Return ASPX_System_SystemConfig.MailType
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MailType = value
    End Set
  End Property
  Public Property OtherSet()
    Get
      Return ASPX_System_SystemConfig.OtherSet
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.OtherSet = value
    End Set
  End Property
  Public Property GBookEditTerm()
    Get
      Return ASPX_System_SystemConfig.GBookEditTerm
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.GBookEditTerm = value
    End Set
  End Property
  Public Property MsgSet()
    Get
      Return ASPX_System_SystemConfig.MsgSet
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MsgSet = value
    End Set
  End Property
  Public Property j()
    Get
      Return ASPX_System_SystemConfig.j
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.j = value
    End Set
  End Property
  Public Property MsgSubject()
    Get
      Return ASPX_System_SystemConfig.MsgSubject
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.MsgSubject = value
    End Set
  End Property
  Public Property HTMLon()
    Get
      Return ASPX_System_SystemConfig.HTMLon
    End Get
    Set(ByVal value)
      ASPX_System_SystemConfig.HTMLon = value
    End Set
  End Property
  ''' <summary>
  ''' The order module does the stock, card, payment and refund work. These wrappers add no checks
  ''' and return its result unchanged.
  ''' </summary>
  Public Function UpdateStock(ByRef intProID, ByRef intNum, ByRef strProNeedInfo)
    Return ASPX_System_FunctionOrder.UpdateStock(intProID, intNum, strProNeedInfo)
  End Function
  Public Function UpdateOrderStock(ByRef strGoods)
    ' The Stock action passes the order's sid here. It does not change the order row itself, so
    ' temp stays empty for that action.
    Return ASPX_System_FunctionOrder.UpdateOrderStock(strGoods)
  End Function
  Public Function GetCardPWD1(ByRef intProID, ByRef intProNum, ByRef strOrderNo)
    ' GetCardPWD1 and GetCardPWD2 return the order module's result unchanged. Both take an order
    ' number, and the second also takes a card number.
    Return ASPX_System_FunctionOrder.GetCardPWD1(intProID, intProNum, strOrderNo)
  End Function
  Public Function GetCardPWD2(ByRef intProID, ByRef strCardNo, ByRef strOrderNo)
    Return ASPX_System_FunctionOrder.GetCardPWD2(intProID, strCardNo, strOrderNo)
  End Function
  Public Function OrderCancel(ByRef strCardNo, ByRef strEXorderNo)
    ' The Cancel action passes an empty card number and the order's sid as the second argument.
    Return ASPX_System_FunctionOrder.OrderCancel(strCardNo, strEXorderNo)
  End Function
  Public Function UPorderPayAll(ByRef strOrderNo, ByRef sngCash, ByRef intScore, ByRef intPoint, ByRef strOP)
    ' Every action that reaches the end of HtmlShop_Page_Init calls this with the recomputed total
    ' and zero for both the score and point arguments. strOP carries the admin name and the action
    ' text.
    Return ASPX_System_FunctionOrder.UPorderPayAll(strOrderNo, sngCash, intScore, intPoint, strOP)
  End Function
  Public Function UpdateOrderSold(ByRef strGoods)
    ' The State action calls this only when an order moves into state 4 from some other state, so
    ' an order that is already complete is not processed twice.
    Return ASPX_System_FunctionOrder.UpdateOrderSold(strGoods)
  End Function
  Public Function OrderDrawback(ByRef strGoods, ByRef strUname)
    ' The Drawback action passes the comma-joined ids of the chosen goods lines. strUname is the
    ' member's name when the order has RealPay above zero, and empty otherwise. FormatNumber later
    ' formats the return value.
    Return ASPX_System_FunctionOrder.OrderDrawback(strGoods, strUname)
  End Function
  Public Function OrderSorePOP()
    ' Takes no arguments. HtmlShop_Page_Init fills goods, AwardSet, addscore, RecPoint and
    ' Recommender before calling it, and treats a false result as meaning the order was already
    ' rewarded.
    Return ASPX_System_FunctionOrder.OrderSorePOP()
  End Function
  ''' <summary>
  ''' Messaging goes through the message module, with the same pass-through rules as the order
  ''' wrappers.
  ''' </summary>
  Public Function MsgReplaceGlobal(ByRef strSubject, ByRef strUname)
    ' HtmlShop_Page_Init applies this to the message body only. The title msg1 is sent as posted.
    Return ASPX_System_FunctionMessage.MsgReplaceGlobal(strSubject, strUname)
  End Function
  Public Function ShopSendMsg(ByRef strToUname, ByRef strTitle, ByRef strSubject, ByRef intType, ByRef strFromName)
    ' The Msg action sends with intType 0 and uses AdminUserName as the sender.
    Return ASPX_System_FunctionMessage.ShopSendMsg(strToUname, strTitle, strSubject, intType, strFromName)
  End Function
  Public Function ShopSendEmail(ByRef strToEmail, ByRef strTitle, ByRef strSubject)
    ' The result is tested as a truth value in IIf, which picks which note is added to the log
    ' text.
    Return ASPX_System_FunctionMessage.ShopSendEmail(strToEmail, strTitle, strSubject)
  End Function
  Public Function ShopSendAutoMsg(ByRef intMsgID, ByRef strToUname, ByRef strText)
    ' HtmlShop_Page_Init calls this with state + 1 as the message id. Example: a move into state 3
    ' sends message 4.
    Return ASPX_System_FunctionMessage.ShopSendAutoMsg(intMsgID, strToUname, strText)
  End Function
  ''' <summary>
  ''' Saves the admin's action (HtmlShop_Action) on an order (sid) and goes back to the order: State,
  ''' Delivery (way and fee), Adjust, AdminSay, Consignee, Stock (the goods leave stock, card
  ''' products get their cards), Award (score to the member, points to who brought the buyer),
  ''' Drawback (the goods lines chosen), Cancel, and Msg (a site message to the member, and an
  ''' e-mail where asked). PayAll becomes SumPay + dfee + adjust and the action goes in the log.
  ''' A change into a state from 已确认 to 已取消 is told to the member as the automatic message MsgSet(state + 1).
  ''' </summary>
  Public Sub HtmlShop_Page_Init()
    ' Each save request carries one action. Its name selects a single branch of the Select Case
    ' below, and only that branch's form fields are read.
    HtmlShop_Action = Request.Form("HtmlShop_Action")
    ' Trim removes surrounding spaces from the posted sid before it is bound as a parameter and
    ' later placed in the redirect URL. This means " 1001 " and "1001" find the same order.
    sid = Trim(Request.Form("sid"))
    OpenConn()
    ' The sid is bound as a parameter here, not pasted into the SQL text.
    rss = New MySqlConnector.MySqlCommand("SELECT * FROM HtmlShop_Order WHERE sid=@sid", conn)
    rss.Parameters.AddWithValue("@sid", sid)
    rs = New System.Data.DataTable()
    ' DataTable.Load reads the whole result up front. The order row therefore stays readable while
    ' the later commands and helper calls use the same connection.
    rs.Load(rss.ExecuteReader())
    ' An unknown sid closes the connection before the error is shown. The sid is HTML-encoded
    ' because it is echoed back into the page.
    If rs.Rows.Count = 0 Then CloseConn() : MessageError("没有订单 " & Server.HtmlEncode(sid) & "。")
    ' These columns are copied into fields so that an action which does not change them still has
    ' the current values. The UPDATE parameters and the PayAll sum below both read these fields.
    username = rs.Rows(0)("username") : state = rs.Rows(0)("state") : dway = rs.Rows(0)("dway") : dfee = rs.Rows(0)("dfee") : adjust = rs.Rows(0)("adjust") : POPer = rs.Rows(0)("POPer")
    ' An empty temp means no UPDATE is run. Only the State, Delivery, Adjust, AdminSay and
    ' Consignee actions, and Drawback when no un-refunded line is left, set it.
    temp = ""
    ' A missing or unlisted action, including Nothing, matches none of the named cases and falls
    ' through to Case Else.
    Select Case HtmlShop_Action
      Case "State"
        ' Val turns the posted text into a number and stops at the first character it cannot read.
        ' Example: "3" becomes 3, and "abc" becomes 0.
        state = Val(Request.Form("state"))
        ' State 3 also stamps SendTime and state 4 stamps DoneTime. Example: state 3 gives
        ' "state=@state, SendTime=NOW()", and state 1 gives just "state=@state".
        temp = "state=@state" & IIf(state = 3, ", SendTime=NOW()", "") & IIf(state = 4, ", DoneTime=NOW()", "")
        ' The comparison is with the state column as it was loaded. The sold update therefore runs
        ' only on the move into 4, not when the order already had state 4.
        If state = 4 And rs.Rows(0)("state") <> 4 Then UpdateOrderSold(sid)
        ' The state number indexes a seven-name list, from 0 新订单 to 6 已退货. Example: state 3 gives
        ' "状态改为 已发货".
        t = "状态改为 " & Split("新订单|已确认|已付款|已发货|已完成|已取消|已退货", "|")(state)
      Case "Delivery"
        ' Both values pass through Val. Example: "12.5元" gives a fee of 12.5. The new dfee also
        ' feeds the PayAll sum below.
        dway = Val(Request.Form("dway")) : dfee = Val(Request.Form("dfee"))
        temp = "dway=@dway, dfee=@dfee"
        ' dway is numeric after Val, so it is joined into the WHERE text as a number. The delivery
        ' name read back from HtmlShop_Delivery goes only into the log text.
        t = "配送方式改为 " & GetTabField("HtmlShop_Delivery", "WHERE deliveryid=" & dway, "DeliveryName") & "，配送费 " & dfee
      Case "Adjust"
        ' The adjustment can be negative. Example: "-20" gives -20, which lowers PayAll by 20.
        adjust = Val(Request.Form("adjust"))
        temp = "adjust=@adjust"
        t = "调整金额 " & adjust
      Case "AdminSay"
        ' The remark is taken as posted and bound as @adminsay. For every other action that
        ' parameter is Nothing, because adminsay is never assigned on those paths.
        adminsay = Request.Form("adminsay")
        temp = "adminsay=@adminsay"
        t = "修改备注"
      Case "Consignee"
        ' All four consignee fields are replaced together. A field left empty in the form is
        ' written as whatever Request.Form returns for it.
        Dname = Request.Form("Dname") : Dtel = Request.Form("Dtel") : Dpostcode = Request.Form("Dpostcode") : Daddress = Request.Form("Daddress")
        temp = "Dname=@Dname, Dtel=@Dtel, Dpostcode=@Dpostcode, Daddress=@Daddress"
        t = "修改收货信息"
      Case "Stock"
        ' Stock leaves temp empty, so the order row is not updated here. PayAll is still
        ' recomputed and the log line "出库" is still written below.
        UpdateOrderStock(sid)
        t = "出库"
      Case "Award"
        goods = GetTabField("HtmlShop_OrderGoods", "WHERE sid='" & FormatSQL(sid) & "'", "GROUP_CONCAT(id)")
        ' AwardSet comes from the order row, and the score and point amounts from the form.
        ' Non-numeric input becomes 0 through Val.
        AwardSet = rs.Rows(0)("AwardSet") : addscore = Val(Request.Form("addscore")) : RecPoint = Val(Request.Form("RecPoint"))
        Recommender = POPer
        ' When the order has no POPer, the recommender is looked up on the member's own user
        ' record. It can still be empty after this.
        If Recommender = "" Then Recommender = GetTabField("HtmlShop_User", "WHERE username='" & FormatSQL(username) & "'", "Recommender")
        ' A false result from OrderSorePOP stops the action with an "already rewarded" message.
        ' This happens after closing the connection, and before t or PayAll are set.
        If Not OrderSorePOP() Then CloseConn() : MessageError("订单 " & Server.HtmlEncode(sid) & " 已奖励过。")
        ' The recommender and points part is added to the log only when a recommender was found.
        t = "奖励会员积分 " & addscore & IIf(Recommender <> "", "，推荐人 " & Recommender & " 点数 " & RecPoint, "")
      Case "Drawback"
        goods = GetTabField("HtmlShop_OrderGoods", "WHERE sid='" & FormatSQL(sid) & "' AND FIND_IN_SET(id, '" & FormatSQL(CStr(Request.Form("goods"))) & "')", "GROUP_CONCAT(id)")
        ' The member's name is passed only when the order shows a RealPay above zero. Otherwise an
        ' empty name goes to OrderDrawback.
        msg = OrderDrawback(goods, IIf(rs.Rows(0)("RealPay") > 0, username, ""))
        ' This runs after OrderDrawback. If no goods line of the order still has ProDrawBack=0,
        ' the literal state=6 is written. The state field keeps its loaded value, so no automatic
        ' message follows.
        If GetTabField("HtmlShop_OrderGoods", "WHERE sid='" & FormatSQL(sid) & "' AND ProDrawBack=0", "COUNT(*)") = "0" Then temp = "state=6"
        ' The refund amount is shown with two decimals. Example: 35 becomes "35.00" in the log
        ' line.
        t = "退货 " & FormatNumber(msg, 2)
      Case "Cancel"
        ' Cancel leaves temp empty, so this page writes no state column. Setting state to 5 only
        ' drives the automatic-message check at the end.
        OrderCancel("", sid)
        state = 5
        t = "取消订单"
      Case "Msg"
        ' CStr turns the posted body into a String before MsgReplaceGlobal fills in
        ' member-specific text. msg3 is the e-mail switch.
        msg1 = Request.Form("msg1") : msg2 = MsgReplaceGlobal(CStr(Request.Form("msg2")), username) : msg3 = Request.Form("msg3")
        ShopSendMsg(username, msg1, msg2, 0, AdminUserName)
        t = "给会员发消息：" & msg1
        ' E-mail is sent only when msg3 is exactly "1". The address is read from the member's user
        ' record, and the log line records whether the send succeeded.
        If msg3 = "1" Then t = t & IIf(ShopSendEmail(GetTabField("HtmlShop_User", "WHERE username='" & FormatSQL(username) & "'", "email"), msg1, msg2), "，已发邮件", "，邮件未发出")
      Case Else
        ' An unknown action closes the connection and shows an error, so none of the update or
        ' logging steps below are meant to run for it.
        CloseConn() : MessageError("请选择要执行的操作。")
    End Select
    If temp <> "" Then
      ' CStr gives the MySqlCommand constructor a String rather than the untyped temp. Only the
      ' columns named in temp change, and the WHERE clause is bound to @sid.
      rss = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_Order SET " & temp & " WHERE sid=@sid"), conn)
      ' Every parameter is bound whatever temp names. Fields the chosen action did not touch hold
      ' the loaded values (state, dway, dfee, adjust) or Nothing (adminsay and the consignee
      ' fields).
      rss.Parameters.AddWithValue("@state", state)
      rss.Parameters.AddWithValue("@dway", dway)
      rss.Parameters.AddWithValue("@dfee", dfee)
      rss.Parameters.AddWithValue("@adjust", adjust)
      rss.Parameters.AddWithValue("@adminsay", adminsay)
      rss.Parameters.AddWithValue("@Dname", Dname)
      rss.Parameters.AddWithValue("@Dtel", Dtel)
      rss.Parameters.AddWithValue("@Dpostcode", Dpostcode)
      rss.Parameters.AddWithValue("@Daddress", Daddress)
      rss.Parameters.AddWithValue("@sid", sid)
      ' This runs only for actions that set temp. For those, the row is updated before PayAll is
      ' recomputed and logged.
      rss.ExecuteNonQuery()
    End If
    ' The order total is rebuilt from SumPay plus the current fee and adjustment. Example: SumPay
    ' 200, dfee 15 and adjust -20 give PayAll 195.
    PayAll = rs.Rows(0)("SumPay") + dfee + adjust
    ' The admin name and the action text t are joined into the operation note. The score and point
    ' arguments are zero here.
    UPorderPayAll(sid, PayAll, 0, 0, AdminUserName & " " & t)
    ' Only State and Cancel send an automatic message. The new state must be between 1 and 5 and
    ' differ from the loaded state. Example: a move from 2 to 3 sends message 4. States 0 and 6,
    ' or an unchanged state, send nothing.
    If (HtmlShop_Action = "State" Or HtmlShop_Action = "Cancel") And state >= 1 And state <= 5 And state <> rs.Rows(0)("state") Then ShopSendAutoMsg(state + 1, username, "订单 " & sid)
    ' The connection is closed before the redirect, so nothing after the redirect depends on it.
    CloseConn()
    ' The sid is URL-encoded so that characters such as spaces or ampersands stay part of the
    ' query value on ViewOrder.aspx.
    Response.Redirect("ViewOrder.aspx?sid=" & Server.UrlEncode(sid))
  End Sub
End Class
