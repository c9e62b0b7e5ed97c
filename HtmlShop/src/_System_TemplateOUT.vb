Imports System
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class _System_TemplateOUT
    Inherits Page

    ''' <summary>
    ''' This half of the partial page class is a pass-through layer. Every property and helper below
    ''' forwards to ASPX_System_Conn, to objects nested under it, or to ASPX_System_CheckAdmin. The
    ''' class keeps no state of its own besides these two fields. Both fields stay Nothing until
    ''' HtmlShop_InitIncludeFiles runs, so touching any forwarded member earlier throws
    ''' NullReferenceException.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Only ReplaceBadChar goes through this object; every other member goes through
    ''' ASPX_System_Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin


    ''' <summary>
    ''' Builds both helpers fresh on each call. HtmlShop_Host_Class_Object must already be set,
    ''' because its current value is copied into each helper; setting it afterwards does not reach
    ''' them. Calling this again replaces the existing helpers without first running their unload.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ' The helper is assigned to the field before its own initialisation runs. If that
        ' initialisation throws, ASPX_System_Conn already points at the new, partly set-up helper,
        ' and ASPX_System_CheckAdmin still holds its earlier value, which is Nothing on the first
        ' call.
        ASPX_System_Conn = New _System_Conn()
        ' The host is assigned before the helper's own HtmlShop_InitIncludeFiles, so that call can
        ' already see it.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' On a repeat call, the previous _System_Conn is no longer referenced from this page once
        ' this runs, but its HtmlShop_UnloadIncludeFiles is never called. Anything it held stays
        ' with that old object.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ' The second helper is built only after the first finished initialising. An exception
        ' above therefore leaves ASPX_System_CheckAdmin unchanged rather than half-built. Nothing
        ' from ASPX_System_Conn is handed to it here; the two helpers share only the host object.
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ' Same order as for ASPX_System_Conn: host first, then the helper's own initialisation.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ' After this returns, Page_Load goes on to HtmlShop_Page_Init. Its calls to OpenConn,
        ' GetTabField, MessageError and CloseConn all pass through ASPX_System_Conn, so that
        ' helper must be ready by then.
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Releases the helpers in the order they were built. Both fields are Nothing afterwards, so a
    ''' second call, or any forwarded member used after this, throws NullReferenceException. If the
    ''' first unload throws, ASPX_System_CheckAdmin stays assigned and is not unloaded.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' The helper is unloaded while the field still points at it. Its unload therefore runs on
        ' the same object this page has been using.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' Clearing this field before the second helper is touched means that if the admin unload
        ' throws, ASPX_System_Conn is already Nothing while ASPX_System_CheckAdmin is still set.
        ASPX_System_Conn = Nothing
        ' If initialisation stopped before ASPX_System_CheckAdmin was built, this field is
        ' Nothing. The call then throws NullReferenceException after ASPX_System_Conn has already
        ' been released and cleared.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ' Once both fields are Nothing, a later HtmlShop_InitIncludeFiles call builds fresh
        ' helpers. It does not need anything left over from this unload.
        ASPX_System_CheckAdmin = Nothing
    End Sub


    ''' <summary>
    ''' Shared, so it can be read without an instance and before HtmlShop_InitIncludeFiles. Nothing
    ''' is cached: the call is made again on every read.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0
        Get
            ' The property has no As clause, so whatever the called member returns reaches callers
            ' as Object. Code that needs a string or number must convert it itself.
            Return unYipFjJOYb2DLFemu.AbI1Nm8smgGEa9cYtC.Sr4ldFaOhW(1028632)
        End Get
    End Property
    ''' <summary>
    ''' Works like QShopWebCode0; only the number passed differs.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1
        Get
            Return unYipFjJOYb2DLFemu.AbI1Nm8smgGEa9cYtC.Sr4ldFaOhW(1028806)
        End Get
    End Property

    '****************************** ConnStr Begin ******************************
    Public Property conn()
        Get
            ' The connection, recordsets, sql, g_Key and ProPrice are held by ASPX_System_Conn,
            ' and reads and writes here go straight to it. Anything else holding that same object
            ' sees a change made through this page, and the other way round.
            Return ASPX_System_Conn.conn
        End Get
        Set(ByVal Value)
            ' The setter only replaces what ASPX_System_Conn holds. Nothing here closes or
            ' releases the value that was there before.
            ASPX_System_Conn.conn = Value
        End Set
    End Property

    Public Property connstr()
        Get
            Return ASPX_System_Conn.connstr
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
    Public Property db()
        Get
            Return ASPX_System_Conn.db
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.db = Value
        End Set
    End Property
    Public Property rs()
        Get
            ' rs, rs1 and rs2 are three separate slots on ASPX_System_Conn, so code using one does
            ' not disturb the others.
            Return ASPX_System_Conn.rs
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    Public Property rs1()
        Get
            Return ASPX_System_Conn.rs1
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    Public Property rs2()
        Get
            Return ASPX_System_Conn.rs2
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    Public Property sql()
        Get
            Return ASPX_System_Conn.sql
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    Public Property g_Key
        Get
            Return ASPX_System_Conn.g_Key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    Public Property ProPrice
        Get
            Return ASPX_System_Conn.ProPrice
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property

    Public Property IsSqlDataBase
        Get
            ' From here on, the settings sit three objects deep. Each read or write walks
            ' ASPX_System_Conn, then ASPX_System_Function, then ASPX_System_Const, so Nothing at
            ' any of those levels throws. The setters do no checking of their own; any value is
            ' handed on unchanged.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(ByVal Value)
            ' The whole chain ASPX_System_Conn, ASPX_System_Function, ASPX_System_Const is
            ' evaluated before the assignment. A Nothing anywhere in it throws before anything is
            ' written, so no partial update can happen.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property

    Public Property DEF_FSOname
        Get
            ' Written values land on ASPX_System_Const, not on this page, so they last as long as
            ' that object does.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    ''' <summary>
    ''' DEF_SQLserver, DEF_SQLdatabase, DEF_SQLusername and DEF_SQLpassword are written only to
    ''' ASPX_System_Const. This page never copies them into connstr or conn, so changing them here
    ''' does not by itself alter the connection this page uses.
    ''' </summary>
    Public Property DEF_SQLserver
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Property DEF_SQLdatabase
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Property DEF_SQLusername
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Property DEF_SQLpassword
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    Public Property DEF_ShopDatabase
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    Public Property DEF_QShopWebKey
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    Public Property DEF_KeyID
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    Public Property EnableSiteManageCode
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    Public Property SiteManageCode
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
    Public Property weburl
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property

    'Global  
    Public Property HomePage
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    Public Property HTMLname
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
    Public Property TemplateON
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
    Public Property GradeName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
    Public Property PriceName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Property Magazine
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    ''' <summary>
    ''' The property is declared without a type, so values pass through as Object. Any conversion,
    ''' for example of a string such as "0.9", happens at ASPX_System_Const's member and not in this
    ''' forwarder.
    ''' </summary>
    Public Property Discount0
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    Public Property PriceNo0
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    Public Property PriceShow0
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    Public Property SP
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property

    Public Property epaymin
        Get
            ' Payment settings follow the same pattern, with no range or format check here; a
            ' minimum such as epaymin or DepositOutMin is stored exactly as given.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    Public Property DepositOutMin
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    Public Property epay_key
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    Public Property epay_v_mid
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    Public Property alipay_key
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    Public Property alipay_email
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    Public Property alipay_yck
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    Public Property alipay_partner
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property

    Public Property HDFKcity
        Get
            ' HDFKcity and HDFKcityAll are two separate values on ASPX_System_Const; writing one
            ' leaves the other untouched.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    Public Property HDFKcityAll
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property

    Public Property lookpage
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    Public Property looknewspage
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    Public Property PnoNews
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property

    Public Property ClassSeoFolder
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    Public Property ProductFolder
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    Public Property NewFolder
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    Public Property OtherHtmlName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    Public Property NewProHtmlName
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property

    Public Property ClassSeoISPY
        'SEO
        Get
            ' The 'SEO' note applies to both ClassSeoISPY and ClassSeoOK, which forward the same
            ' way as the other settings.
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    Public Property ClassSeoOK
        'SEO
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property

    Public Property LookPic
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    Public Property LookPicture
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    Public Property OtherPicw
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    Public Property OtherPich
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property

    Public Property MyHost
        Get
            ' Cookie and session names live on ASPX_System_SetCookies, a different object under
            ' ASPX_System_Conn from the settings above, so these members depend on that object
            ' rather than on ASPX_System_Function.
            Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(ByVal Value)
            ' Like the settings setters, this walks ASPX_System_Conn and then
            ' ASPX_System_SetCookies before assigning. A Nothing at either level throws and leaves
            ' the stored name unchanged.
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    Public Property DEF_shopCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    Public Property DEF_CartCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    Public Property DEF_shopsession
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property

    Public Property DEF_CommendCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    Public Property DEF_HitCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    Public Property DEF_POPerCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    Public Property DEF_BrowseCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    Public Property servName
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    Public Property Csbefore
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property

    Public Property DEF_AdminCookies
        Get
            ' The admin cookie, session and rank names come from the same ASPX_System_SetCookies
            ' object as the shop cookie names.
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    Public Property DEF_Adminsession
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    Public Property DEF_Adminrank
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    Public Property DEF_tempCookies
        Get
            Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(ByVal Value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property

    Public Sub OpenConn()
        ' Neither HtmlShop_InitIncludeFiles nor HtmlShop_UnloadIncludeFiles calls OpenConn or
        ' CloseConn, so pages that need the connection must pair these calls themselves.
        ASPX_System_Conn.OpenConn()
    End Sub
    ''' <summary>
    ''' In HtmlShop_Page_Init the connection is opened, used once by GetTabField and closed again
    ''' before the template name is checked. If GetTabField throws, this call is skipped, because
    ''' nothing there wraps the pair in Try/Finally.
    ''' </summary>
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    Public Function CheckSytavexHtmlShop()
        ' Each helper from here on returns its result by assigning to the function name. With no
        ' declared type, that result is Object.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function

    Public Function Checkfile(ByRef Filepath)
        ' Parameters are taken ByRef and passed on as they are. If the target also takes them
        ' ByRef, a reassignment inside it reaches the caller's variable.
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    ''' <summary>
    ''' Unlike getFileContents, which takes only a path, ReadText also takes a charset as its second
    ''' argument. Both are handed on unchanged.
    ''' </summary>
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese)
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
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ' ShowPageNav and ShowPageNav1 take their counts in different orders. ShowPageNav1 expects
        ' the total first, then the per-page count, then the current page, then the link.
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function

    ''' <summary>
    ''' BatchSelectProClass takes the same first two arguments as SelectProClass, without
    ''' strDispID0. Switching a call from one to the other means dropping or adding that third
    ''' argument.
    ''' </summary>
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function

    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ' ShowPage takes the file name first and the unit text last; the order must match the
        ' target exactly, since the arguments are positional and untyped.
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    ''' <summary>
    ''' Savefile takes the body first, then the file name, then the charset. setFileContents takes
    ''' the path first and the text second, so arguments cannot be moved from one call to the other
    ''' in the same order.
    ''' </summary>
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init discards this result at every call. It goes straight on to the next
    ''' statement unless this call ends the request itself.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function

    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' From here on, the helpers go one level deeper, to ASPX_System_FunctionGlobal under
        ' ASPX_System_Function.
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar)
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString)
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString)
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    'dvbbs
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

    '(20081111)
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init passes the table HtmlShop_Template, the limit text "WHERE TemplateID="
    ''' &amp; CLng(skid) and the field TemplateName, and compares the result with "". For
    ''' TemplateID=12 the limit is WHERE TemplateID=12. Because CLng rounds, 3.7 becomes 4 and 2.5
    ''' becomes 2 (round to even), so only whole numbers reach the query.
    ''' </summary>
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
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
    ''' The first three arguments line up with GetRealURL. SeoGetRealURL adds ClassSeo as a fourth,
    ''' so a call can be switched between the two by adding or dropping that last argument.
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
    ''' GetStr2D takes two of each kind of argument GetStr1D takes one of. The order is strGX,
    ''' strGY, str2D, intX, intY, so the X and Y values are grouped rather than interleaved.
    ''' </summary>
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function

    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' Unlike its neighbours, this goes to ASPX_System_FunctionSystem rather than
        ' ASPX_System_FunctionGlobal.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function

    Public Function ReplaceBadChar(ByRef strChar)
        ' This is the only helper routed through ASPX_System_CheckAdmin. It therefore depends on
        ' that object having been initialised, not just on ASPX_System_Conn.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function


End Class
