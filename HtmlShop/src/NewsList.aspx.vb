Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_NewsList
    Inherits System.Web.UI.Page
 ''' <summary>
 ''' Shared and read-only, so it can be read without a page instance. It has no backing field: each
 ''' read rebuilds the same fixed string by concatenating Chr codes. It returns an untyped Object,
 ''' so callers get the string through late binding.
 ''' </summary>
 Public Shared ReadOnly Property QShopWebCode0()
        Get
            QShopWebCode0 = Chr(118) & Chr(51) & Chr(121) & Chr(48) & Chr(121) & Chr(48) & Chr(119) & Chr(101) & Chr(98) & Chr(115) & Chr(104) & Chr(111) & Chr(112) & Chr(119) & Chr(101) & Chr(98) & Chr(99) & Chr(111) & Chr(109) & Chr(51) & Chr(64) & Chr(103) & Chr(109) & Chr(97) & Chr(105) & Chr(108) & Chr(46) & Chr(99) & Chr(111) & Chr(109)
        End Get
    End Property
    ''' <summary>
    ''' Built the same way as QShopWebCode0, from its own shorter sequence of character codes. It is
    ''' rebuilt on every read and depends on no instance state.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
        Get
            QShopWebCode1 = Chr(109) & Chr(115) & Chr(64) & Chr(104) & Chr(116) & Chr(109) & Chr(108) & Chr(115) & Chr(104) & Chr(111) & Chr(112) & Chr(46) & Chr(99) & Chr(111) & Chr(109)
        End Get
    End Property

''' <summary>
''' Every forwarding property and method below reaches its data or logic through this helper. It
''' stays Nothing until HtmlShop_InitIncludeFiles creates it, so touching any of those members
''' earlier throws a NullReferenceException.
''' </summary>
Public ASPX_System_Conn As _System_Conn
''' <summary>
''' Created beside ASPX_System_Conn in HtmlShop_InitIncludeFiles. In this class only ReplaceBadChar
''' routes through it.
''' </summary>
Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Reads and writes go straight to the helper's conn, so the page keeps no copy.
    ''' HtmlShop_Page_Init hands this value to every MySqlCommand it builds. OpenConn must therefore
    ''' have set it before the first query.
    ''' </summary>
    Public Overloads Property [conn] As [Object]
        Get
            conn = ASPX_System_Conn.conn
        End Get
        Set
            ASPX_System_Conn.conn = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the helper's connstr. Assigning it here changes the value the helper itself
    ''' sees, because both names point at one storage slot.
    ''' </summary>
    Public Overloads Property connstr As [Object]
        Get
            connstr = ASPX_System_Conn.connstr
        End Get
        Set
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the helper's db field. The page only relays it; any meaning lives in the helper.
    ''' </summary>
    Public Overloads Property db As [Object]
        Get
            db = ASPX_System_Conn.db
        End Get
        Set
            ASPX_System_Conn.db = Value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init stores the current page of news rows here as a DataTable. Because the
    ''' storage is the helper's field, any other code sharing that helper sees those rows after the
    ''' call.
    ''' </summary>
    Public Overloads Property rs As [Object]
        Get
            rs = ASPX_System_Conn.rs
        End Get
        Set
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the helper's second result slot. HtmlShop_Page_Init neither reads nor writes it.
    ''' </summary>
    Public Overloads Property rs1 As [Object]
        Get
            rs1 = ASPX_System_Conn.rs1
        End Get
        Set
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the helper's third result slot, in the same way as rs1.
    ''' </summary>
    Public Overloads Property rs2 As [Object]
        Get
            rs2 = ASPX_System_Conn.rs2
        End Get
        Set
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the helper's sql field. HtmlShop_Page_Init builds its command texts inline and
    ''' leaves this value as it was.
    ''' </summary>
    Public Overloads Property sql As [Object]
        Get
            sql = ASPX_System_Conn.sql
        End Get
        Set
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    Public Overloads Property g_Key As [Object]
        Get
            g_Key = ASPX_System_Conn.g_Key
        End Get
        Set
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    Public Overloads Property ProPrice As [Object]
        Get
            ProPrice = ASPX_System_Conn.ProPrice
        End Get
        Set
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
    ''' <summary>
    ''' From here on, the properties reach two levels down, through ASPX_System_Function to its
    ''' ASPX_System_Const object. A write through any of them changes the value that every other
    ''' user of that same Const object reads.
    ''' </summary>
    Public Overloads Property IsSqlDataBase As [Object]
        Get
            IsSqlDataBase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    Public Overloads Property DEF_FSOname As [Object]
        Get
            DEF_FSOname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    ''' <summary>
    ''' This and the next three properties relay database server settings held on the Const object.
    ''' Setting one here does not reopen conn; it only changes the stored value.
    ''' </summary>
    Public Overloads Property DEF_SQLserver As [Object]
        Get
            DEF_SQLserver = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLdatabase As [Object]
        Get
            DEF_SQLdatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLusername As [Object]
        Get
            DEF_SQLusername = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Overloads Property DEF_SQLpassword As [Object]
        Get
            DEF_SQLpassword = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    Public Overloads Property DEF_ShopDatabase As [Object]
        Get
            DEF_ShopDatabase = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwards to the Const object's key value. Together with DEF_KeyID it only relays storage; no
    ''' checking happens in this class.
    ''' </summary>
    Public Overloads Property DEF_QShopWebKey As [Object]
        Get
            DEF_QShopWebKey = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    Public Overloads Property DEF_KeyID As [Object]
        Get
            DEF_KeyID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    ''' <summary>
    ''' Relays the site management code and its enable flag. Both are untyped Object, so callers
    ''' compare them through late binding.
    ''' </summary>
    Public Overloads Property EnableSiteManageCode As [Object]
        Get
            EnableSiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    Public Overloads Property SiteManageCode As [Object]
        Get
            SiteManageCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
    Public Overloads Property weburl As [Object]
        Get
            weburl = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
    Public Overloads Property HomePage As [Object]
        Get
            HomePage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    Public Overloads Property HTMLname As [Object]
        Get
            HTMLname = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
    Public Overloads Property TemplateON As [Object]
        Get
            TemplateON = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
    Public Overloads Property GradeName As [Object]
        Get
            GradeName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
    Public Overloads Property PriceName As [Object]
        Get
            PriceName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Overloads Property Magazine As [Object]
        Get
            Magazine = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    ''' <summary>
    ''' This run of price and discount settings is forwarded without conversion. Values keep
    ''' whatever runtime type the Const object holds.
    ''' </summary>
    Public Overloads Property Discount0 As [Object]
        Get
            Discount0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    Public Overloads Property PriceNo0 As [Object]
        Get
            PriceNo0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    Public Overloads Property PriceShow0 As [Object]
        Get
            PriceShow0 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    Public Overloads Property SP As [Object]
        Get
            SP = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
    ''' <summary>
    ''' Payment-related limits and keys are forwarded from here to alipay_partner. This class
    ''' neither reads nor changes them.
    ''' </summary>
    Public Overloads Property epaymin As [Object]
        Get
            epaymin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    Public Overloads Property DepositOutMin As [Object]
        Get
            DepositOutMin = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    Public Overloads Property epay_key As [Object]
        Get
            epay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    Public Overloads Property epay_v_mid As [Object]
        Get
            epay_v_mid = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    Public Overloads Property alipay_key As [Object]
        Get
            alipay_key = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    Public Overloads Property alipay_email As [Object]
        Get
            alipay_email = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    Public Overloads Property alipay_yck As [Object]
        Get
            alipay_yck = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    Public Overloads Property alipay_partner As [Object]
        Get
            alipay_partner = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
    Public Overloads Property HDFKcity As [Object]
        Get
            HDFKcity = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    Public Overloads Property HDFKcityAll As [Object]
        Get
            HDFKcityAll = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
    ''' <summary>
    ''' The paging sizes stored on the Const object are distinct from the MaxPerPage constant.
    ''' HtmlShop_Page_Init pages by MaxPerPage, not by these values.
    ''' </summary>
    Public Overloads Property lookpage As [Object]
        Get
            lookpage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    Public Overloads Property looknewspage As [Object]
        Get
            looknewspage = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    Public Overloads Property PnoNews As [Object]
        Get
            PnoNews = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
    ''' <summary>
    ''' Folder and file-name settings for generated pages are forwarded from here through
    ''' NewProHtmlName.
    ''' </summary>
    Public Overloads Property ClassSeoFolder As [Object]
        Get
            ClassSeoFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    Public Overloads Property ProductFolder As [Object]
        Get
            ProductFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    Public Overloads Property NewFolder As [Object]
        Get
            NewFolder = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    Public Overloads Property OtherHtmlName As [Object]
        Get
            OtherHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    Public Overloads Property NewProHtmlName As [Object]
        Get
            NewProHtmlName = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
    Public Overloads Property ClassSeoISPY As [Object]
        Get
            ClassSeoISPY = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    Public Overloads Property ClassSeoOK As [Object]
        Get
            ClassSeoOK = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
    ''' <summary>
    ''' The picture display settings and the other-picture width and height are forwarded unchanged.
    ''' </summary>
    Public Overloads Property LookPic As [Object]
        Get
            LookPic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    Public Overloads Property LookPicture As [Object]
        Get
            LookPicture = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    Public Overloads Property OtherPicw As [Object]
        Get
            OtherPicw = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    Public Overloads Property OtherPich As [Object]
        Get
            OtherPich = ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
    ''' <summary>
    ''' From here the properties reach a different child of the helper: ASPX_System_SetCookies
    ''' rather than the Const object. Cookie and session names are held there.
    ''' </summary>
    Public Overloads Property MyHost As [Object]
        Get
            MyHost = ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    Public Overloads Property DEF_shopCookies As [Object]
        Get
            DEF_shopCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_CartCookies As [Object]
        Get
            DEF_CartCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_shopsession As [Object]
        Get
            DEF_shopsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
    Public Overloads Property DEF_CommendCookies As [Object]
        Get
            DEF_CommendCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_HitCookies As [Object]
        Get
            DEF_HitCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_POPerCookies As [Object]
        Get
            DEF_POPerCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_BrowseCookies As [Object]
        Get
            DEF_BrowseCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    Public Overloads Property servName As [Object]
        Get
            servName = ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    Public Overloads Property Csbefore As [Object]
        Get
            Csbefore = ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
    ''' <summary>
    ''' The admin cookie, session and rank names live on the same SetCookies object as the shop
    ''' cookie names.
    ''' </summary>
    Public Overloads Property DEF_AdminCookies As [Object]
        Get
            DEF_AdminCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    Public Overloads Property DEF_Adminsession As [Object]
        Get
            DEF_Adminsession = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    Public Overloads Property DEF_Adminrank As [Object]
        Get
            DEF_Adminrank = ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    Public Overloads Property DEF_tempCookies As [Object]
        Get
            DEF_tempCookies = ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property
    ''' <summary>
    ''' Must run before any MySqlCommand in HtmlShop_Page_Init executes. It is the step that readies
    ''' the conn the commands are bound to.
    ''' </summary>
    Public Overloads Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this only after both DataTables are filled. All the HTML writing
    ''' that follows works from in-memory rows, not from the connection.
    ''' </summary>
    Public Overloads Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' Parameterless call into the helper's function object; its result is passed back untyped.
    ''' </summary>
    Public Overloads Function CheckSytavexHtmlShop() As [Object]
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' The argument is passed ByRef straight through, so any change the callee makes to Filepath
    ''' reaches the caller's variable. The same holds for every forwarding method below.
    ''' </summary>
    Public Overloads Function Checkfile(ByRef Filepath As [Object]) As [Object]
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    ''' <summary>
    ''' Passes both the file location and the character set through unchanged to the helper's
    ''' ReadText.
    ''' </summary>
    Public Overloads Function ReadText(ByRef Fileurl As [Object], ByRef Charset As [Object]) As [Object]
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Overloads Function getEnglish(ByRef HtmlShop_Str As [Object]) As [Object]
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Overloads Function pinyin(ByRef chinese As [Object]) As [Object]
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Overloads Function ReplaceConstChar(ByRef strChar As [Object]) As [Object]
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    ''' <summary>
    ''' getFileContents and setFileContents wrap a single include-file path. The setter also takes
    ''' the text to store.
    ''' </summary>
    Public Overloads Function getFileContents(ByRef strIncludeFile As [Object]) As [Object]
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Overloads Function setFileContents(ByRef strIncludeFile As [Object], ByRef text As [Object]) As [Object]
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Overloads Function opFileExist(ByRef strFilePathName As [Object]) As [Object]
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Overloads Function opPathExist(ByRef strFilePath As [Object]) As [Object]
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Overloads Function CreateTxtFile(ByRef strFilePathName As [Object]) As [Object]
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Overloads Function CreateDIR(ByRef LocalPath As [Object]) As [Object]
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    ''' <summary>
    ''' getHTTPPage, GetBody, BytesToBstr and URLtoHTML are relayed in the order listed, each to the
    ''' method of the same name on the helper's function object.
    ''' </summary>
    Public Overloads Function getHTTPPage(ByRef Path As [Object]) As [Object]
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Overloads Function GetBody(ByRef url As [Object]) As [Object]
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Overloads Function BytesToBstr(ByRef body As [Object], ByRef Cset As [Object]) As [Object]
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Overloads Function URLtoHTML(ByRef strPageURL As [Object], ByRef strTargetPathFile As [Object]) As [Object]
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    ''' <summary>
    ''' Takes page count, current page, page size, total and link base. The helper does the
    ''' rendering; the result is returned as Object.
    ''' </summary>
    Public Overloads Function ShowPageNav(ByRef pages As [Object], ByRef page As [Object], ByRef pno As [Object], ByRef total As [Object], ByRef strlink As [Object]) As [Object]
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Overloads Function ShowPageNav1(ByRef intTotalNum As [Object], ByRef intPerPageNum As [Object], ByRef intCurrentPage As [Object], ByRef strLink As [Object]) As [Object]
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Overloads Function SelectProClass(ByRef strSname As [Object], ByRef intSelectedID As [Object], ByRef strDispID0 As [Object]) As [Object]
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Overloads Function BatchSelectProClass(ByRef strSname As [Object], ByRef intSelectedID As [Object]) As [Object]
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Overloads Function UpdateClassProNum() As [Object]
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Overloads Function ShowActionMsg(ByRef strMsgTitle As [Object], ByRef strMsg As [Object]) As [Object]
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Overloads Function AutoConfirm(ByRef intDays As [Object]) As [Object]
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this last, with the file name, totalPut, MaxPerPage, two True flags
    ''' and a unit label. The returned markup is written as-is after the table.
    ''' </summary>
    Public Overloads Function ShowPage(ByRef sfilename As [Object], ByRef totalnumber As [Object], ByRef MaxPerPage As [Object], ByRef ShowTotal As [Object], ByRef ShowAllPages As [Object], ByRef strUnit As [Object]) As [Object]
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Overloads Function JoinChar(ByRef strUrl As [Object]) As [Object]
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Overloads Function Savefile(ByRef File_Body As [Object], ByRef File_Name As [Object], ByRef Cset As [Object]) As [Object]
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Overloads Function MessageError(ByRef ErrorContent As [Object]) As [Object]
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here the forwarding reaches a third child object, ASPX_System_FunctionGlobal, one level
    ''' below ASPX_System_Function.
    ''' </summary>
    Public Overloads Function SafeRequest(ByRef ParaName As [Object], ByRef ParaType As [Object]) As [Object]
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Overloads Function FormatSQL(ByRef strChar As [Object]) As [Object]
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Overloads Function disHTMLEncode2(ByRef fString As [Object]) As [Object]
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Overloads Function HTMLEncode2(ByRef fString As [Object]) As [Object]
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Overloads Function dvHTMLEncode(ByRef fString As [Object]) As [Object]
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Overloads Function strGetTime(ByRef dDate As [Object]) As [Object]
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Overloads Function strGetDate(ByRef dDate As [Object]) As [Object]
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Overloads Function GetDateNum(ByRef dDate As [Object]) As [Object]
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Overloads Function strGetTimeM(ByRef dDate As [Object]) As [Object]
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Overloads Function strGetYM(ByRef dDate As [Object]) As [Object]
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Overloads Function strGetTimeHN(ByRef dDate As [Object]) As [Object]
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Overloads Function strGetTimeDHMS(ByRef intTimeS As [Object]) As [Object]
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Overloads Function GetRandNum(ByRef intNum As [Object]) As [Object]
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Overloads Function GetStrRandNum(ByRef intTotal As [Object], ByRef intNum As [Object]) As [Object]
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Overloads Function CreateSerial() As [Object]
        CreateSerial = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode take a single string each and are relayed without changing
    ''' it.
    ''' </summary>
    Public Overloads Function EnSunCode(ByRef strCryptThis As [Object]) As [Object]
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Overloads Function DeSytavexKeyCode(ByRef strEncrypted As [Object]) As [Object]
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Overloads Function gotTopic(ByRef HtmlShop_Str As [Object], ByRef strlen As [Object], ByRef strend As [Object]) As [Object]
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    ''' <summary>
    ''' Passes table name, a limit clause and a field name through to the helper. The page itself
    ''' builds no SQL from them.
    ''' </summary>
    Public Overloads Function GetTabField(ByRef TabName As [Object], ByRef StrLimit As [Object], ByRef FieldName As [Object]) As [Object]
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Overloads Function GetAllSortID(ByRef intClassID As [Object]) As [Object]
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Overloads Function ReplaceGLable(ByRef strCode As [Object]) As [Object]
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Overloads Function GetGlobalSub(ByRef intNum As [Object]) As [Object]
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Overloads Function GetRealURL(ByRef strURL As [Object], ByRef strWebPath As [Object], ByRef intID As [Object]) As [Object]
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Overloads Function SeoGetRealURL(ByRef strURL As [Object], ByRef strWebPath As [Object], ByRef intID As [Object], ByRef ClassSeo As [Object]) As [Object]
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Overloads Function AbsoluteURL(ByRef strURL As [Object]) As [Object]
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Overloads Function GetStr1D(ByRef strGX As [Object], ByRef str1D As [Object], ByRef intX As [Object]) As [Object]
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Overloads Function GetStr2D(ByRef strGX As [Object], ByRef strGY As [Object], ByRef str2D As [Object], ByRef intX As [Object], ByRef intY As [Object]) As [Object]
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' The only member that routes through ASPX_System_FunctionSystem.
    ''' </summary>
    Public Overloads Function GetAuctionRec(ByRef intAid As [Object], ByRef intNum As [Object]) As [Object]
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' The only forwarder that goes to ASPX_System_CheckAdmin instead of ASPX_System_Conn. It
    ''' therefore needs that second helper created too.
    ''' </summary>
    Public Overloads Function ReplaceBadChar(ByRef strChar As [Object]) As [Object]
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    ''' <summary>
    ''' Page_Load sets this to the page itself before creating the helpers.
    ''' HtmlShop_InitIncludeFiles then copies it into both helpers.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    Public Const strFileName As String = "NewsList.Aspx"
    ''' <summary>
    ''' Fixes the page size used for both the LIMIT offset and ShowPage. For example, page 3 skips
    ''' (3 - 1) * 20 = 40 rows and takes 20.
    ''' </summary>
    Public Const MaxPerPage As Integer = 20
    ''' <summary>
    ''' These are late-bound Object fields. HtmlShop_Page_Init fills page, totalPut and selectid on
    ''' each request.
    ''' </summary>
    Public page, totalPut, selectid, objFSO
    Public SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
  
    ''' <summary>
    ''' Builds both helpers, each in the same fixed order: create it, hand it the host object, then
    ''' let it run its own init. The helper may use the host object during that init.
    ''' </summary>
    Public Overloads Sub HtmlShop_InitIncludeFiles()
    ASPX_System_Conn = New _System_Conn()
 ' Assigned before the helper's own init runs, so the helper already sees this page when it
 ' starts.
 ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_Conn.HtmlShop_InitIncludeFiles()

    ' Created after ASPX_System_Conn, following the same three-step pattern.
    ASPX_System_CheckAdmin = New _System_CheckAdmin()
 ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
 ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

    End Sub

    ''' <summary>
    ''' Lets each helper run its own unload, then drops the reference to it. After this, every
    ''' forwarding member would hit Nothing.
    ''' </summary>
    Public Overloads Sub HtmlShop_UnloadIncludeFiles()
    
    ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
    ASPX_System_Conn = nothing


    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin = nothing


    End Sub

''' <summary>
''' Runs on each request. Order matters here: host object first, then the helpers, then the page
''' logic that depends on them.
''' </summary>
Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
  
 ' Must come before HtmlShop_InitIncludeFiles, which copies this value into the helpers.
 HtmlShop_Host_Class_Object = Me
 HtmlShop_InitIncludeFiles
 ' Runs the listing only after both helpers exist, since OpenConn, conn, rs and ShowPage all go
 ' through them.
 HtmlShop_Page_Init
 
End Sub

    ''' <summary>
    ''' The news of one category (classid, 0 for all) with paging; Action Del deletes the news ticked
    ''' in selectid.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' All four are untyped. cmd is reused for each command, and k serves as the loop row in
        ' both rendering loops.
        Dim cmd, classid, rsClass, k
        ' Val reads leading digits and returns 0 when there are none. A missing or non-numeric
        ' classid therefore becomes 0, which the queries treat as every category; "3abc" gives 3.
        classid = Val(Request("classid"))
        ' Readies the connection before the delete, so the delete and both selects share one open
        ' conn.
        OpenConn()
        ' Checked on the posted form only. A query-string Action=Del does not trigger the delete.
        If Request.Form("Action") = "Del" Then
            ' FIND_IN_SET matches each comma-separated item exactly, so " 7" would not match 7.
            ' Removing spaces turns "5, 7" into "5,7". Appending "" makes a missing field an empty
            ' string, which matches no newsid, so nothing is deleted.
            selectid = Replace(Request.Form("selectid") & "", " ", "")
            cmd = New MySqlConnector.MySqlCommand("DELETE FROM HtmlShop_News WHERE FIND_IN_SET(newsid, @ids)", conn)
            ' The whole id list goes in as one string parameter. The comma splitting happens
            ' inside MySQL, not in VB.
            cmd.Parameters.AddWithValue("@ids", selectid)
            cmd.ExecuteNonQuery()
        End If
        ' When classid is 0, "@classid=0" is true for every row, so the count covers all news.
        ' Otherwise only that category's rows are counted. Because this runs after the delete, the
        ' total already excludes removed rows.
        cmd = New MySqlConnector.MySqlCommand("SELECT COUNT(*) FROM HtmlShop_News WHERE @classid=0 OR classid=@classid", conn)
        cmd.Parameters.AddWithValue("@classid", classid)
        ' ExecuteScalar returns the count as an Object, and CLng turns it into the number passed
        ' to ShowPage.
        totalPut = CLng(cmd.ExecuteScalar())
        ' Val then CLng rounds any fraction, so "2.7" becomes 3. Missing gives 0, which the next
        ' line lifts to 1. There is no upper clamp: a page past the end yields an empty table
        ' rather than an error.
        page = CLng(Val(Request("page")))
        If page < 1 Then page = 1
        ' The LEFT JOIN keeps news whose category row is missing; those rows get a null ClassName.
        ' Rows are listed newest id first, and the WHERE uses the same 0-means-all rule as the
        ' count.
        cmd = New MySqlConnector.MySqlCommand("SELECT n.newsid, n.title, n.TitleColor, n.AddTime, c.ClassName FROM HtmlShop_News n LEFT JOIN HtmlShop_NewsClass c ON c.classid=n.classid WHERE @classid=0 OR n.classid=@classid ORDER BY n.newsid DESC LIMIT @skip, @take", conn)
        cmd.Parameters.AddWithValue("@classid", classid)
        ' The offset comes from the clamped page, so it is never negative. For example, page 1
        ' gives 0 and page 2 gives 20.
        cmd.Parameters.AddWithValue("@skip", (page - 1) * MaxPerPage)
        cmd.Parameters.AddWithValue("@take", MaxPerPage)
        ' The DataTable is stored through the forwarded rs property, so it lands on the helper's
        ' field.
        rs = New System.Data.DataTable()
        rs.Load(cmd.ExecuteReader())
        ' Category list for the filter dropdown, ordered by follows and then classid as a
        ' tie-breaker.
        cmd = New MySqlConnector.MySqlCommand("SELECT classid, ClassName FROM HtmlShop_NewsClass ORDER BY follows, classid", conn)
        rsClass = New System.Data.DataTable()
        rsClass.Load(cmd.ExecuteReader())
        ' Both result sets are already copied into DataTables, so the connection can close before
        ' any output is written.
        CloseConn()
        Response.Write("<html><head><meta charset=""utf-8""><title>新闻管理</title></head><body><h3>新闻管理</h3><p><a href=""_System_NewsAdd.aspx"">添加新闻</a></p>" & _
            "<form method=""get"" action=""NewsList.aspx""><select name=""classid""><option value=""0"">全部分类</option>")
        For Each k In rsClass.Rows
            ' classid is a Double from Val, and the row value is compared through late binding, so
            ' 3 and 3.0 count as equal. The current filter comes back pre-selected. Category names
            ' are HTML-encoded before output.
            Response.Write("<option value=""" & k("classid") & """" & IIf(k("classid") = classid, " selected", "") & ">" & Server.HtmlEncode(k("ClassName")) & "</option>")
        Next
        ' The delete form posts back with the current classid and page in its action. After a
        ' delete, the same filter and page are rebuilt, and the count and rows are re-read. If
        ' every row on the last page was deleted, that page comes back empty.
        Response.Write("</select> <input type=""submit"" value=""查看""></form>" & _
            "<form method=""post"" action=""NewsList.aspx?classid=" & classid & "&amp;page=" & page & """><input type=""hidden"" name=""Action"" value=""Del""><table border=""1""><tr><th>选择</th><th>标题</th><th>分类</th><th>添加时间</th></tr>")
        For Each k In rs.Rows
            ' Each checkbox carries the numeric newsid that feeds selectid on the next post. The
            ' title links to the edit page with that id. Both the colour and the title are
            ' HTML-encoded before they go into the style attribute and the link text.
            Response.Write("<tr><td><input type=""checkbox"" name=""selectid"" value=""" & k("newsid") & """></td><td><a href=""_System_NewsAdd.aspx?newsid=" & k("newsid") & """ style=""color:" & Server.HtmlEncode(k("TitleColor")) & """>" & Server.HtmlEncode(k("title")) & "</a></td>" & _
                "<td>" & Server.HtmlEncode(k("ClassName").ToString()) & "</td><td>" & k("AddTime").ToString() & "</td></tr>")
        Next
        ' One button submits every ticked checkbox under the single name selectid. That is how the
        ' comma-joined list read at the top arrives.
        Response.Write("</table><input type=""submit"" value=""删除选中""></form>")
        ' The pager gets the post-delete total and the same page size used for LIMIT, so its page
        ' count matches the rows the queries can return.
        Response.Write(ShowPage("NewsList.aspx", totalPut, MaxPerPage, True, True, "条新闻"))
        ' Closes the document opened by the first Response.Write. All output comes from these
        ' writes, in order.
        Response.Write("</body></html>")
    End Sub
End Class
