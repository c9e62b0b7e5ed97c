' Forwarding members give the import page direct access to its helper objects, with each property
' and function reaching one or more levels into ASPX_System_Conn, or into ASPX_System_CheckAdmin
' for ReplaceBadChar. Properties end on ASPX_System_Conn itself, on its
' ASPX_System_Function.ASPX_System_Const object, or on its ASPX_System_SetCookies object.
' Functions end on ASPX_System_Function or on its ASPX_System_FunctionGlobal and
' ASPX_System_FunctionSystem objects. Nothing is stored in this part of the class, because every
' access walks the chain at call time. Both helpers must therefore be built by
' HtmlShop_InitIncludeFiles and not yet released by HtmlShop_UnloadIncludeFiles. Every member is
' declared without a type, so values travel as Object and are bound late.
Imports System.Web
Imports System.IO
Imports Microsoft.VisualBasic.FileIO


Partial Public Class _System_TemplateIN

    ''' <summary>
    ''' The import page passes this value to its MySqlCommand, so it must read it after OpenConn has
    ''' run. The command receives whatever ASPX_System_Conn.conn holds at that moment.
    ''' </summary>
    Public Property conn()
        Get
            ' When ASPX_System_Conn is Nothing, before init or after unload, this line throws
            ' NullReferenceException instead of returning Nothing.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal value)
            ' Assigning here replaces the member on the shared helper, so every later reader
            ' through ASPX_System_Conn sees the new object, not only this page.
            ASPX_System_Conn.conn = value
        End Set
    End Property

    ''' <summary>
    ''' connstr passes straight through like conn. The wrapper neither checks it nor derives it from
    ''' the DEF_SQL settings further down.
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
    ''' rs, rs1 and rs2 are three separate members of ASPX_System_Conn, and the wrapper never copies
    ''' one into another.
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

    ''' <summary>
    ''' A value set here stays on ASPX_System_Conn after the call. A later reader therefore gets
    ''' whatever text an earlier caller left unless it assigns its own first.
    ''' </summary>
    Public Property sql()
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = value
        End Set
    End Property

    ''' <summary>
    ''' g_Key and ProPrice end on ASPX_System_Conn itself, one level away. The properties from
    ''' IsSqlDataBase on go two levels deeper.
    ''' </summary>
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
    ''' From here to OtherPich, every property walks
    ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const on each access. If either inner
    ''' object is Nothing the access throws NullReferenceException, and any set changes the value
    ''' for all code sharing that object.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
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

    ''' <summary>
    ''' DEF_SQLserver, DEF_SQLdatabase, DEF_SQLusername and DEF_SQLpassword are four independent
    ''' pass-throughs. The wrapper only assigns the member; it does not call OpenConn or CloseConn,
    ''' so an existing conn is left as it is.
    ''' </summary>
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

    ''' <summary>
    ''' DEF_QShopWebKey and DEF_KeyID are read and written like any other member. This class does
    ''' not compare them with QShopWebCode0 or QShopWebCode1.
    ''' </summary>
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

    ''' <summary>
    ''' EnableSiteManageCode and SiteManageCode are not linked by the wrapper, so reading one never
    ''' reads or checks the other.
    ''' </summary>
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

    ''' <summary>
    ''' The getter returns Object, so a caller comparing TemplateON with a number or string relies
    ''' on late-bound conversion at its own call site.
    ''' </summary>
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

    ''' <summary>
    ''' Discount0, PriceNo0 and PriceShow0 come back as Object. Arithmetic on them is resolved at
    ''' run time, and a value that cannot convert raises InvalidCastException in the caller, not
    ''' here.
    ''' </summary>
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

    ''' <summary>
    ''' epaymin and DepositOutMin are separate members. Setting one through this wrapper leaves the
    ''' other untouched.
    ''' </summary>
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

    ''' <summary>
    ''' Like every member here, the epay and alipay properties are Public and writable. Any code
    ''' holding the page instance can change them for everything else sharing ASPX_System_Const.
    ''' </summary>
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

    ''' <summary>
    ''' HDFKcity and HDFKcityAll are independent pass-throughs; the wrapper neither fills one from
    ''' the other nor compares them.
    ''' </summary>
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

    ''' <summary>
    ''' lookpage, looknewspage and PnoNews are forwarded without conversion, so whatever type the
    ''' target holds is what the caller receives.
    ''' </summary>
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

    ''' <summary>
    ''' The folder and name members from ClassSeoFolder to ClassSeoOK go to the same
    ''' ASPX_System_Const object as the settings above. They share its lifetime and its Nothing
    ''' checks.
    ''' </summary>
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

    ''' <summary>
    ''' LookPic and LookPicture are two distinct members despite their similar names. Each getter
    ''' reads only its own.
    ''' </summary>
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

    ''' <summary>
    ''' OtherPicw and OtherPich are the last members routed through ASPX_System_Const. OtherPich is
    ''' the final property of that group before the chain changes.
    ''' </summary>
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
    ''' From MyHost to DEF_tempCookies, the chain is ASPX_System_Conn.ASPX_System_SetCookies. These
    ''' properties depend on that sub-object being built, not on ASPX_System_Function.
    ''' </summary>
    Public Property MyHost()
        Get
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

    ''' <summary>
    ''' DEF_AdminCookies, DEF_Adminsession and DEF_Adminrank also go through ASPX_System_SetCookies.
    ''' None of them goes through the ASPX_System_CheckAdmin helper the page also holds.
    ''' </summary>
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
    ''' OpenConn must run before the page reads conn. The import page calls it after the input check
    ''' and calls CloseConn before MessageError on the duplicate and non-zip paths, and after the
    ''' INSERT on success.
    ''' </summary>
    Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' From here to MessageError, each function forwards to ASPX_System_Conn.ASPX_System_Function
    ''' and returns its result as Object.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    ''' <summary>
    ''' Parameters are ByRef and passed on unchanged. If the target also takes them ByRef, a change
    ''' it makes reaches the caller's variable, but an expression argument is copied into a
    ''' temporary and loses that change.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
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

    ''' <summary>
    ''' The page calls this with CStr of a form field, so the argument is a temporary. Only the
    ''' return value reaches TemplateName.
    ''' </summary>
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

    ''' <summary>
    ''' The import page does not call CreateDIR, because ExtractToDirectory creates the
    ''' Template/TemplateName folder on its own.
    ''' </summary>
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

    ''' <summary>
    ''' ShowPageNav takes five arguments and ShowPageNav1 takes four in a different order: total,
    ''' per page, current page, link. Every parameter is Object, so swapped arguments still compile.
    ''' </summary>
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

    ''' <summary>
    ''' ShowPage forwards all six arguments in their given order. Argument types are only checked,
    ''' if at all, by the target at run time.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        Return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function

    Public Function JoinChar(ByRef strUrl)
        Return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function

    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function

    ''' <summary>
    ''' The page calls this for each rejected import: missing name or file, duplicate name, and
    ''' non-zip upload. It calls it as a statement, so whatever the target returns is discarded.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        Return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    ''' <summary>
    ''' From SafeRequest to GetStr2D, calls go one level deeper, through
    ''' ASPX_System_Function.ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function

    ''' <summary>
    ''' The import page wraps TemplateName with FormatSQL before placing it between single quotes in
    ''' the WHERE text for GetTabField. The INSERT binds the name as a parameter and does not use
    ''' FormatSQL.
    ''' </summary>
    Public Function FormatSQL(ByRef strChar)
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

    ''' <summary>
    ''' The date helpers each take a single Object. Any conversion of dDate or intTimeS happens in
    ''' the target.
    ''' </summary>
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

    ''' <summary>
    ''' CreateSerial takes no arguments and returns the target's result unchanged.
    ''' </summary>
    Public Function CreateSerial()
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function

    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode are forwarded unchanged. The wrapper does not pair or check
    ''' them.
    ''' </summary>
    Public Function EnSunCode(ByRef strCryptThis)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function

    ''' <summary>
    ''' DeSytavexKeyCode lives on ASPX_System_FunctionGlobal like EnSunCode, so both throw together
    ''' if that object is Nothing.
    ''' </summary>
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    ''' <summary>
    ''' The page uses GetTabField as an existence test, passing the table name, a full WHERE clause
    ''' and the field to return. Importing the name blue when a row with TemplateName blue exists
    ''' returns that row's TemplateID, which is not an empty string, so the page closes the
    ''' connection and calls MessageError.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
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

    ''' <summary>
    ''' SeoGetRealURL takes the same three arguments as GetRealURL plus ClassSeo. The wrapper does
    ''' not choose between them, so each caller picks one explicitly.
    ''' </summary>
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function

    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function

    ''' <summary>
    ''' GetStr1D and GetStr2D forward their string and index arguments unchanged; bounds on intX and
    ''' intY are not checked here.
    ''' </summary>
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function

    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    ''' <summary>
    ''' This is the only member routed through ASPX_System_FunctionSystem. It needs that object on
    ''' ASPX_System_Function, independent of ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    ''' <summary>
    ''' This is the only forward that skips ASPX_System_Conn and uses ASPX_System_CheckAdmin, so it
    ''' works only while that helper is set. It is a separate function from ReplaceConstChar, which
    ''' the page applies to the template name.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

End Class
