' Handles a form post that stores a site message for one named member or for every member of a
' grade, and reports how many messages were written. On load, the page makes itself the host
' object and builds its connection helper and its admin-check helper. It then runs
' HtmlShop_Page_Init, which opens the connection, runs one INSERT ... SELECT against the member
' table, closes the connection and shows a result message. Nearly every other member forwards a
' get, a set or a call to one of the two helpers, or to objects reached through the connection
' helper, so the page body can use conn, OpenConn, MessageError and the like as if they were its
' own. These forwarders dereference the helper fields, so they only work between
' HtmlShop_InitIncludeFiles and HtmlShop_UnloadIncludeFiles.
Option Explicit On
Option Infer On
Imports System.Web.UI

Partial Public Class _System_SaveSMS
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' None of these has an As clause, so each is an Object. Page_Load sets the host object to the
    ''' page, and HtmlShop_Page_Init reads AdminUserName as the sender name of every message it
    ''' writes.
    ''' </summary>
    Public HtmlShop_Host_Class_Object, MsgID, HtmlShop_Action, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode
    ''' <summary>
    ''' Connection helper. Every forwarding property and function in this class except
    ''' ReplaceBadChar reaches its target through this field, so it must be non-Nothing before any
    ''' of them is used.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Admin-check helper. In this class it is touched only by the init and unload pair and by
    ''' ReplaceBadChar.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''' <summary>
    ''' Builds the connection helper before the admin-check helper. Each helper is given the host
    ''' object before its own init is called, so the helper already holds the host when its init
    ''' runs.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    ''' <summary>
    ''' Unloads each helper and then drops the reference. It assumes HtmlShop_InitIncludeFiles has
    ''' run, because calling it while either field is Nothing raises NullReferenceException on that
    ''' helper's unload call.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' The order matters. The host object is set before the helpers are built because init copies
    ''' it into them, and the helpers must exist before HtmlShop_Page_Init, which reaches conn,
    ''' OpenConn and MessageError through them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        Me.HtmlShop_InitIncludeFiles()
        Me.HtmlShop_Page_Init()
    End Sub
    '--------------------------Include File Code Start--------------------------
    Public Shared ReadOnly Property QShopWebCode0
        Get
            ' Assigning to the property name sets the Get result, so every read returns this fixed
            ' literal. Being Shared, it needs no page instance and no initialized helper.
            QShopWebCode0 = "勉強加把勁，明年一定行"
        End Get
    End Property
    Public Shared ReadOnly Property QShopWebCode1
        Get
            ' Same pattern as QShopWebCode0: a fixed literal that can be read before
            ' HtmlShop_InitIncludeFiles has run.
            QShopWebCode1 = "400-000-0000"
        End Get
    End Property
    ''' <summary>
    ''' From here on, each property forwards its Get and Set straight to the same-named member of a
    ''' helper. Reading or writing it on the page therefore reads or writes the helper's member; the
    ''' page keeps no field of its own for it.
    ''' </summary>
    Public Property conn()
        Get
            ' HtmlShop_Page_Init passes this value to the MySqlCommand constructor, so it has to
            ' be a connection that MySqlConnector accepts, and it must have been opened through
            ' OpenConn before the command executes.
            Return (ASPX_System_Conn.conn)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.conn = (value)
        End Set
    End Property
    Public Property connstr()
        Get
            Return (ASPX_System_Conn.connstr)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.connstr = (value)
        End Set
    End Property
    Public Property db()
        Get
            Return (ASPX_System_Conn.db)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.db = (value)
        End Set
    End Property
    Public Property rs()
        Get
            Return (ASPX_System_Conn.rs)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs = (value)
        End Set
    End Property
    Public Property rs1()
        Get
            Return (ASPX_System_Conn.rs1)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs1 = (value)
        End Set
    End Property
    Public Property rs2()
        Get
            Return (ASPX_System_Conn.rs2)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.rs2 = (value)
        End Set
    End Property
    Public Property sql()
        Get
            Return (ASPX_System_Conn.sql)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.sql = (value)
        End Set
    End Property
    Public Property g_Key()
        Get
            Return (ASPX_System_Conn.g_Key)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.g_Key = (value)
        End Set
    End Property
    Public Property ProPrice()
        Get
            Return (ASPX_System_Conn.ProPrice)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ProPrice = (value)
        End Set
    End Property
    ''' <summary>
    ''' From here down to OtherPich, the target sits two levels below the connection helper, under
    ''' ASPX_System_Function and then ASPX_System_Const. A Nothing at either level raises
    ''' NullReferenceException on both get and set.
    ''' </summary>
    Public Property IsSqlDataBase()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = (value)
        End Set
    End Property
    Public Property DEF_FSOname()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = (value)
        End Set
    End Property
    Public Property DEF_SQLserver()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = (value)
        End Set
    End Property
    Public Property DEF_SQLdatabase()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = (value)
        End Set
    End Property
    Public Property DEF_SQLusername()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = (value)
        End Set
    End Property
    Public Property DEF_SQLpassword()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = (value)
        End Set
    End Property
    Public Property DEF_ShopDatabase()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = (value)
        End Set
    End Property
    Public Property DEF_QShopWebKey()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = (value)
        End Set
    End Property
    Public Property DEF_KeyID()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = (value)
        End Set
    End Property
    Public Property EnableSiteManageCode()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = (value)
        End Set
    End Property
    Public Property SiteManageCode()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = (value)
        End Set
    End Property
    Public Property weburl()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = (value)
        End Set
    End Property
    Public Property HomePage()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = (value)
        End Set
    End Property
    Public Property HTMLname()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = (value)
        End Set
    End Property
    Public Property TemplateON()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = (value)
        End Set
    End Property
    Public Property GradeName()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
        End Get
        Set(ByVal value)
            ' The Set casts to Object(), and PriceName and Magazine follow the same rule. An array
            ' of reference-type elements such as a String() passes through array covariance, while
            ' an Integer() or a value that is not an array raises InvalidCastException.
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = CType(value, Object())
        End Set
    End Property
    Public Property PriceName()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = CType(value, Object())
        End Set
    End Property
    Public Property Magazine()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = CType(value, Object())
        End Set
    End Property
    Public Property Discount0()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = (value)
        End Set
    End Property
    Public Property PriceNo0()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = (value)
        End Set
    End Property
    Public Property PriceShow0()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = (value)
        End Set
    End Property
    Public Property SP()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = (value)
        End Set
    End Property
    Public Property epaymin()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = (value)
        End Set
    End Property
    Public Property DepositOutMin()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = (value)
        End Set
    End Property
    Public Property epay_key()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = (value)
        End Set
    End Property
    Public Property epay_v_mid()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = (value)
        End Set
    End Property
    Public Property alipay_key()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = (value)
        End Set
    End Property
    Public Property alipay_email()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = (value)
        End Set
    End Property
    Public Property alipay_yck()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = (value)
        End Set
    End Property
    Public Property alipay_partner()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = (value)
        End Set
    End Property
    Public Property HDFKcity()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = (value)
        End Set
    End Property
    Public Property HDFKcityAll()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = (value)
        End Set
    End Property
    Public Property lookpage()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = (value)
        End Set
    End Property
    Public Property looknewspage()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = (value)
        End Set
    End Property
    Public Property PnoNews()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = (value)
        End Set
    End Property
    Public Property ClassSeoFolder()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = (value)
        End Set
    End Property
    Public Property ProductFolder()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = (value)
        End Set
    End Property
    Public Property NewFolder()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = (value)
        End Set
    End Property
    Public Property OtherHtmlName()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = (value)
        End Set
    End Property
    Public Property NewProHtmlName()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = (value)
        End Set
    End Property
    Public Property ClassSeoISPY()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = (value)
        End Set
    End Property
    Public Property ClassSeoOK()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = (value)
        End Set
    End Property
    Public Property LookPic()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = (value)
        End Set
    End Property
    Public Property LookPicture()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = (value)
        End Set
    End Property
    Public Property OtherPicw()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = (value)
        End Set
    End Property
    Public Property OtherPich()
        Get
            Return (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = (value)
        End Set
    End Property
    ''' <summary>
    ''' From here down to DEF_tempCookies, the target is ASPX_System_SetCookies, reached through the
    ''' connection helper directly rather than through ASPX_System_Function.
    ''' </summary>
    Public Property MyHost()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = (value)
        End Set
    End Property
    Public Property DEF_shopCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = (value)
        End Set
    End Property
    Public Property DEF_CartCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = (value)
        End Set
    End Property
    Public Property DEF_shopsession()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = (value)
        End Set
    End Property
    Public Property DEF_CommendCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = (value)
        End Set
    End Property
    Public Property DEF_HitCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = (value)
        End Set
    End Property
    Public Property DEF_POPerCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = (value)
        End Set
    End Property
    Public Property DEF_BrowseCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = (value)
        End Set
    End Property
    Public Property servName()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.servName)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = (value)
        End Set
    End Property
    Public Property Csbefore()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = (value)
        End Set
    End Property
    Public Property DEF_AdminCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = (value)
        End Set
    End Property
    Public Property DEF_Adminsession()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = (value)
        End Set
    End Property
    Public Property DEF_Adminrank()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = (value)
        End Set
    End Property
    Public Property DEF_tempCookies()
        Get
            Return (ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
        End Get
        Set(ByVal value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = (value)
        End Set
    End Property
    ''' <summary>
    ''' OpenConn and CloseConn bracket the database work in HtmlShop_Page_Init. The command there
    ''' runs on conn, so the open must come before ExecuteNonQuery.
    ''' </summary>
    Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    ''' <summary>
    ''' CheckSytavexHtmlShop, UpdateClassProNum and CreateSerial take no arguments and, having no As
    ''' clause, return Object. The parentheses around the helper call only group the expression.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        CheckSytavexHtmlShop = (ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop())
    End Function
    ''' <summary>
    ''' From here on, the functions pass their arguments to the helper and hand back its result by
    ''' assigning to the function name. Parameters without As are Object and ByRef. When a caller
    ''' passes an expression, such as a Request.Form value, rather than a variable, VB passes a
    ''' temporary instead.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath) As Object
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    Public Function ReadText(ByRef Fileurl, ByRef Charset) As Object
        ReadText = ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    Public Function getEnglish(ByRef HtmlShop_Str) As Object
        getEnglish = ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese) As Object
        pinyin = ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar) As Object
        ReplaceConstChar = ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile) As Object
        getFileContents = ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile, ByRef text) As Object
        setFileContents = ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    Public Function opFileExist(ByRef strFilePathName) As Object
        opFileExist = ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath) As Object
        opPathExist = ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName) As Object
        CreateTxtFile = ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath) As Object
        CreateDIR = ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path) As Object
        getHTTPPage = ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url) As Object
        GetBody = ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body, ByRef Cset) As Object
        BytesToBstr = ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile) As Object
        URLtoHTML = ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink) As Object
        ShowPageNav = ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink) As Object
        ShowPageNav1 = ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0) As Object
        SelectProClass = ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID) As Object
        BatchSelectProClass = ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    Public Function UpdateClassProNum()
        UpdateClassProNum = (ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum())
    End Function
    ''' <summary>
    ''' ShowActionMsg and MessageError are the two reporting calls HtmlShop_Page_Init uses.
    ''' ShowActionMsg reports the final count; MessageError reports a blank field or no matching
    ''' member.
    ''' </summary>
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg) As Object
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays) As Object
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit) As Object
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl) As Object
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset) As Object
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent) As Object
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' SafeRequest and the functions after it, down to GetStr2D, go one level further down, to
    ''' ASPX_System_FunctionGlobal under ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType) As Object
        SafeRequest = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar) As Object
        FormatSQL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString) As Object
        disHTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString) As Object
        HTMLEncode2 = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString) As Object
        dvHTMLEncode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate) As Object
        strGetTime = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    Public Function strGetDate(ByRef dDate) As Object
        strGetDate = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate) As Object
        GetDateNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate) As Object
        strGetTimeM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate) As Object
        strGetYM = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate) As Object
        strGetTimeHN = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS) As Object
        strGetTimeDHMS = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum) As Object
        GetRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum) As Object
        GetStrRandNum = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    Public Function CreateSerial()
        CreateSerial = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial())
    End Function
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode are forwarded as they stand. This page adds nothing to either
    ''' direction.
    ''' </summary>
    Public Function EnSunCode(ByRef strCryptThis) As Object
        EnSunCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted) As Object
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend) As Object
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName) As Object
        GetTabField = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID) As Object
        GetAllSortID = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode) As Object
        ReplaceGLable = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum) As Object
        GetGlobalSub = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID) As Object
        GetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo) As Object
        SeoGetRealURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL) As Object
        AbsoluteURL = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX) As Object
        GetStr1D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY) As Object
        GetStr2D = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    ''' <summary>
    ''' GetAuctionRec is the only forwarder routed to ASPX_System_FunctionSystem instead of
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum) As Object
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    ''' <summary>
    ''' ReplaceBadChar is the only forwarder that goes to the admin-check helper. It depends on
    ''' ASPX_System_CheckAdmin being set, not on ASPX_System_Conn.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar) As Object
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' Leaves a site message (title, content) for the member owner, or, when owner is empty, for
    ''' every member of the grade.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd and n are untyped, so Parameters.AddWithValue and ExecuteNonQuery are resolved by
        ' late binding at run time. n ends up holding the integer row count that ExecuteNonQuery
        ' returns.
        Dim cmd, n
        ' Both fields are compared after Trim, so a value made only of spaces counts as empty. Or
        ' does not short-circuit, so both fields are read. This check comes before OpenConn.
        If Trim(Request.Form("title")) = "" Or Trim(Request.Form("content")) = "" Then MessageError("请填写消息标题和内容。")
        OpenConn()
        ' A non-blank owner takes precedence, and the grade field is then never read. A post with
        ' both owner and grade filled therefore goes to the named member only.
        If Trim(Request.Form("owner")) <> "" Then
            ' The owner column is filled from the matched row's username, not from the posted
            ' text, and mtype is always 0. If no member has that username, the SELECT returns no
            ' rows and nothing is inserted, which later shows up as n = 0.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Message (owner, mtype, title, content, FromName) SELECT username, 0, @title, @content, @from FROM HtmlShop_User WHERE username=@owner", conn)
            ' The owner is trimmed here exactly as in the blank test above, so a posted value of '
            ' abc ' is matched against username 'abc'.
            cmd.Parameters.AddWithValue("@owner", Trim(Request.Form("owner")))
        Else
            ' Grade mode: one message row is inserted for each member whose grade equals the
            ' posted number. For example, a grade with 15 members gets 15 rows from this single
            ' statement.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Message (owner, mtype, title, content, FromName) SELECT username, 0, @title, @content, @from FROM HtmlShop_User WHERE grade=@grade", conn)
            ' CLng rounds a fractional value to the nearest integer, with ties going to the even
            ' number, so '2.5' becomes 2 and '3.5' becomes 4. Text that cannot be converted,
            ' including an empty field, raises an exception here, after OpenConn has already run.
            cmd.Parameters.AddWithValue("@grade", CLng(Request.Form("grade")))
        End If
        ' Prefixing with an empty string turns a missing field, which Request.Form returns as
        ' Nothing, into an empty string. The title is stored untrimmed, so ' Hi ' passes the
        ' trimmed check above and is saved with its spaces. Content at the next step is handled
        ' the same way.
        cmd.Parameters.AddWithValue("@title", "" & Request.Form("title"))
        cmd.Parameters.AddWithValue("@content", "" & Request.Form("content"))
        ' Every row written by this statement carries the same sender, taken from AdminUserName at
        ' the moment the parameter is added.
        cmd.Parameters.AddWithValue("@from", AdminUserName)
        ' For INSERT ... SELECT, the affected-row count equals the number of member rows the
        ' SELECT matched, so n is the number of messages written: 1 per matching username in owner
        ' mode, one per member of the grade in grade mode.
        n = cmd.ExecuteNonQuery()
        ' The connection is closed before n is tested, so it is already closed when either the
        ' not-found message or the success message is produced.
        CloseConn()
        ' n = 0 covers two cases: an owner name that matches no member, and a grade that has no
        ' members.
        If n = 0 Then MessageError("没有找到会员。")
        ' The count is joined into the HTML text, so n = 15 shows 15 in the message, followed by a
        ' link back to UserMessage.aspx.
        ShowActionMsg("发送站内消息", "已发送 " & n & " 条站内消息。<br><a href=""UserMessage.aspx"">返回站内消息</a>")
    End Sub
End Class
