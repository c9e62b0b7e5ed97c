Imports System.Data.OleDb
Imports System.IO
Partial Public Class _System_MessageSet
	Inherits System.Web.UI.Page
	''' <summary>
	''' Set to Me in Page_Load and handed to both helpers during init. Until then it is Nothing.
	''' </summary>
	Public HtmlShop_Host_Class_Object
	
	
    ''' <summary>
    ''' Declared with no type, so each is Object and starts as Nothing. Declarations like these
    ''' compile only with Option Strict Off for this file, and member access on them is late-bound.
    ''' </summary>
    Public BKcolor,BTcolor,BJcolor,bgcolor1,bgcolor2,JScolor1,JScolor2,Lcolor
    Public HtmlShop_Action,tempMsg,MsgSet,MsgSet0,MsgONOFF,MsgSubject,MsgSubject0
    ''' <summary>
    ''' MsgSetShow(20) declares upper bound 20, so it has 21 slots, indices 0 to 20. tempSet(3) has
    ''' 4 slots, indices 0 to 3. Index 21 or 4 raises an IndexOutOfRangeException. The other names
    ''' here are plain Object variables with no bounds.
    ''' </summary>
    Public MsgSetShow(20),tempSet(3),i,j,temp,t,bgcolor
	''==================================================
	Public SytavexShopXML
	Public AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode
    ''' <summary>
    ''' Nothing until HtmlShop_InitIncludeFiles runs. Every property and function below that starts
    ''' with ASPX_System_Conn dereferences this field, so none of them may be used before Page_Load
    ''' has initialised it.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Set in HtmlShop_InitIncludeFiles and cleared in HtmlShop_UnloadIncludeFiles. Among the
    ''' helper functions below, only ReplaceBadChar goes through this object.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin
    ''=======================================================
    Public Sub HtmlShop_InitIncludeFiles()
        ' Each call builds a fresh pair of helper objects and assigns them to the fields. Whatever
        ' the fields referred to before is replaced here, not unloaded.
        ASPX_System_Conn = New _System_Conn()
        ' The host reference is assigned before the helper's own HtmlShop_InitIncludeFiles is
        ' called, so that call already sees this page as its host. Swapping the two lines would
        ' run the helper's init with Nothing there.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ' Same order as for ASPX_System_Conn: host first, then init. The two helpers are built
        ' independently, so neither init depends on the other having run.
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub
    Public Sub HtmlShop_UnloadIncludeFiles()
        ' Valid only after HtmlShop_InitIncludeFiles. A second call, or a call before init,
        ' dereferences Nothing and throws a NullReferenceException. Each helper is unloaded before
        ' its field is cleared, so the helper can still release what it holds.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    ''' <summary>
    ''' Page_Load is the only caller of HtmlShop_InitIncludeFiles and HtmlShop_Page_Init in this
    ''' class. It does not call HtmlShop_UnloadIncludeFiles, so both helpers stay on their fields
    ''' after the page output is written.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must come before HtmlShop_InitIncludeFiles, because that routine hands this field to
        ' each helper. In the other order the helpers would receive Nothing, since an untyped
        ' field starts as Nothing.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        ' Runs last, after both helpers exist. Anything it reaches through the members below then
        ' finds ASPX_System_Conn and ASPX_System_CheckAdmin set, instead of failing on Nothing.
        HtmlShop_Page_Init()
    End Sub
    ''=======================================================
    Public Shared ReadOnly Property ElreLorWebCode0 As Object
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Shared like ElreLorWebCode0, and independent of ASPX_System_Conn and of page state.
    ''' </summary>
    Public Shared ReadOnly Property ElreLorWebCode1 As Object
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' This property and the ones after it hold no value of their own. Reads and writes go straight
    ''' to ASPX_System_Conn. A change made here is therefore visible to any other code that uses the
    ''' same ASPX_System_Conn instance. In VB, assigning to the property name inside Get sets the
    ''' value that Get returns.
    ''' </summary>
    Public Property conn
        Get
            ' HtmlShop_Page_Init hands this value to a MySqlConnector.MySqlCommand as its
            ' connection. Whatever ASPX_System_Conn keeps here must be a connection that command
            ' accepts, and it must be open when the command executes.
            conn = (ASPX_System_Conn.conn)
        End Get
        Set(value)
            ASPX_System_Conn.conn = (value)
        End Set
    End Property
    Public Property connstr
        Get
            connstr = (ASPX_System_Conn.connstr)
        End Get
        Set(value)
            ASPX_System_Conn.connstr = (value)
        End Set
    End Property
    Public Property db
        Get
            db = (ASPX_System_Conn.db)
        End Get
        Set(value)
            ASPX_System_Conn.db = (value)
        End Set
    End Property
    Public Property rs
        Get
            rs = (ASPX_System_Conn.rs)
        End Get
        Set(value)
            ASPX_System_Conn.rs = (value)
        End Set
    End Property
    Public Property rs1
        Get
            rs1 = (ASPX_System_Conn.rs1)
        End Get
        Set(value)
            ASPX_System_Conn.rs1 = (value)
        End Set
    End Property
    Public Property rs2
        Get
            rs2 = (ASPX_System_Conn.rs2)
        End Get
        Set(value)
            ASPX_System_Conn.rs2 = (value)
        End Set
    End Property
    Public Property sql
        Get
            sql = (ASPX_System_Conn.sql)
        End Get
        Set(value)
            ASPX_System_Conn.sql = (value)
        End Set
    End Property
    Public Property g_Key
        Get
            g_Key = (ASPX_System_Conn.g_Key)
        End Get
        Set(value)
            ASPX_System_Conn.g_Key = (value)
        End Set
    End Property
    Public Property ProPrice
        Get
            ProPrice = (ASPX_System_Conn.ProPrice)
        End Get
        Set(value)
            ASPX_System_Conn.ProPrice = (value)
        End Set
    End Property
    Public Property IsSqlDataBase
        Get
            ' From here to OtherPich, each property reaches two levels down, through
            ' ASPX_System_Function to ASPX_System_Const. Both objects must exist, not just
            ' ASPX_System_Conn. A setter changes the value on that object for every user of the
            ' same chain, not just for this page.
            IsSqlDataBase = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = (value)
        End Set
    End Property
    Public Property DEF_FSOname
        Get
            DEF_FSOname = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = (value)
        End Set
    End Property
    Public Property DEF_SQLserver
        Get
            DEF_SQLserver = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = (value)
        End Set
    End Property
    Public Property DEF_SQLdatabase
        Get
            DEF_SQLdatabase = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = (value)
        End Set
    End Property
    Public Property DEF_SQLusername
        Get
            DEF_SQLusername = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = (value)
        End Set
    End Property
    Public Property DEF_SQLpassword
        Get
            DEF_SQLpassword = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = (value)
        End Set
    End Property
    Public Property DEF_ShopDatabase
        Get
            DEF_ShopDatabase = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = (value)
        End Set
    End Property
    Public Property DEF_ElreLorWebKey
        Get
            ' The property name and the member it reaches differ. Get and Set both use
            ' DEF_QShopWebKey on the constants object. Searching that object for DEF_ElreLorWebKey
            ' finds nothing, and renaming either side alone breaks this pair.
            DEF_ElreLorWebKey = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = (value)
        End Set
    End Property
    Public Property DEF_KeyID
        Get
            DEF_KeyID = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = (value)
        End Set
    End Property
    Public Property EnableSiteManageCode
        Get
            EnableSiteManageCode = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = (value)
        End Set
    End Property
    Public Property SiteManageCode
        Get
            SiteManageCode = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = (value)
        End Set
    End Property
    Public Property weburl
        Get
            weburl = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = (value)
        End Set
    End Property
    Public Property HomePage
        Get
            HomePage = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = (value)
        End Set
    End Property
    Public Property HTMLname
        Get
            HTMLname = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = (value)
        End Set
    End Property
    Public Property TemplateON
        Get
            TemplateON = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = (value)
        End Set
    End Property
    Public Property GradeName
        Get
            GradeName = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = (value)
        End Set
    End Property
    Public Property PriceName
        Get
            PriceName = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = (value)
        End Set
    End Property
    Public Property Magazine
        Get
            Magazine = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = (value)
        End Set
    End Property
    Public Property Discount0
        Get
            Discount0 = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = (value)
        End Set
    End Property
    Public Property PriceNo0
        Get
            PriceNo0 = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = (value)
        End Set
    End Property
    Public Property PriceShow0
        Get
            PriceShow0 = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = (value)
        End Set
    End Property
    Public Property SP
        Get
            SP = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = (value)
        End Set
    End Property
    Public Property epaymin
        Get
            epaymin = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = (value)
        End Set
    End Property
    Public Property DepositOutMin
        Get
            DepositOutMin = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = (value)
        End Set
    End Property
    Public Property epay_key
        Get
            epay_key = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = (value)
        End Set
    End Property
    Public Property epay_v_mid
        Get
            epay_v_mid = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = (value)
        End Set
    End Property
    Public Property alipay_key
        Get
            alipay_key = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = (value)
        End Set
    End Property
    Public Property alipay_email
        Get
            alipay_email = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = (value)
        End Set
    End Property
    Public Property alipay_yck
        Get
            alipay_yck = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = (value)
        End Set
    End Property
    Public Property alipay_partner
        Get
            alipay_partner = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = (value)
        End Set
    End Property
    Public Property HDFKcity
        Get
            HDFKcity = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = (value)
        End Set
    End Property
    Public Property HDFKcityAll
        Get
            HDFKcityAll = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = (value)
        End Set
    End Property
    Public Property lookpage
        Get
            lookpage = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = (value)
        End Set
    End Property
    Public Property looknewspage
        Get
            looknewspage = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = (value)
        End Set
    End Property
    Public Property PnoNews
        Get
            PnoNews = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = (value)
        End Set
    End Property
    Public Property ClassSeoFolder
        Get
            ClassSeoFolder = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = (value)
        End Set
    End Property
    Public Property ProductFolder
        Get
            ProductFolder = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = (value)
        End Set
    End Property
    Public Property NewFolder
        Get
            NewFolder = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = (value)
        End Set
    End Property
    Public Property OtherHtmlName
        Get
            OtherHtmlName = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = (value)
        End Set
    End Property
    Public Property NewProHtmlName
        Get
            NewProHtmlName = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = (value)
        End Set
    End Property
    Public Property ClassSeoISPY
        Get
            ClassSeoISPY = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = (value)
        End Set
    End Property
    Public Property ClassSeoOK
        Get
            ClassSeoOK = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = (value)
        End Set
    End Property
    Public Property LookPic
        Get
            LookPic = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = (value)
        End Set
    End Property
    Public Property LookPicture
        Get
            LookPicture = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = (value)
        End Set
    End Property
    Public Property OtherPicw
        Get
            OtherPicw = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = (value)
        End Set
    End Property
    Public Property OtherPich
        Get
            OtherPich = (ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = (value)
        End Set
    End Property
    Public Property MyHost
        Get
            ' From here to DEF_tempCookies, the values live on
            ' ASPX_System_Conn.ASPX_System_SetCookies rather than on ASPX_System_Const. Moving a
            ' property between the two groups changes which object is read and written.
            MyHost = (ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = (value)
        End Set
    End Property
    Public Property DEF_shopCookies
        Get
            DEF_shopCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = (value)
        End Set
    End Property
    Public Property DEF_CartCookies
        Get
            DEF_CartCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = (value)
        End Set
    End Property
    Public Property DEF_shopsession
        Get
            DEF_shopsession = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = (value)
        End Set
    End Property
    Public Property DEF_CommendCookies
        Get
            DEF_CommendCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = (value)
        End Set
    End Property
    Public Property DEF_HitCookies
        Get
            DEF_HitCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = (value)
        End Set
    End Property
    Public Property DEF_POPerCookies
        Get
            DEF_POPerCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = (value)
        End Set
    End Property
    Public Property DEF_BrowseCookies
        Get
            DEF_BrowseCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = (value)
        End Set
    End Property
    Public Property servName
        Get
            servName = (ASPX_System_Conn.ASPX_System_SetCookies.servName)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = (value)
        End Set
    End Property
    Public Property Csbefore
        Get
            Csbefore = (ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = (value)
        End Set
    End Property
    Public Property DEF_AdminCookies
        Get
            DEF_AdminCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = (value)
        End Set
    End Property
    Public Property DEF_Adminsession
        Get
            DEF_Adminsession = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = (value)
        End Set
    End Property
    Public Property DEF_Adminrank
        Get
            DEF_Adminrank = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = (value)
        End Set
    End Property
    Public Property DEF_tempCookies
        Get
            DEF_tempCookies = (ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
        End Get
        Set(value)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = (value)
        End Set
    End Property
    ''==================================================
	Public Sub OpenConn()
        ' Opens the connection held by ASPX_System_Conn, not by this page. Pair it with CloseConn
        ' on the same page, so both act on the same helper instance.
        ASPX_System_Conn.OpenConn()
    End Sub
	Public Sub CloseConn()
        ' Closes through the same ASPX_System_Conn that OpenConn used. It must run before
        ' HtmlShop_UnloadIncludeFiles clears that field, or it throws on Nothing.
        ASPX_System_Conn.CloseConn()
    End Sub
    ''===================================

    Public Function CheckSytavexHtmlShop()
        ' Takes no arguments and returns whatever the function helper returns, as Object. It needs
        ' ASPX_System_Conn and its ASPX_System_Function member to be set.
        CheckSytavexHtmlShop = ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    ''' <summary>
    ''' Like the functions after it, this passes its arguments ByRef. If the called routine assigns
    ''' to a parameter, the caller's own variable changes too. Passing a literal or an expression
    ''' only hands over a temporary, so nothing comes back.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        Checkfile = ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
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
    ''' <summary>
    ''' The caller supplies the page count, current page, page size and total. This member only
    ''' passes them along, so any range checks on them happen in the called routine, not here.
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
        UpdateClassProNum = ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        ShowActionMsg = ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays)
        AutoConfirm = ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    ''' <summary>
    ''' Like the others, this takes every argument ByRef. Values such as MaxPerPage may be changed
    ''' by the called routine, and the change reaches the caller's variable.
    ''' </summary>
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        ShowPage = ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl)
        JoinChar = ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        Savefile = ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this for a bad MsgID only after CloseConn has run. The database
    ''' connection is therefore already closed while this routine executes.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent)
        MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' From SafeRequest to SeoGetRealURL and the rest of this group, calls resolve one level
        ' deeper, through ASPX_System_Function.ASPX_System_FunctionGlobal. A Nothing anywhere in
        ' that chain throws before the target is reached.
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
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode only forward their single argument. The result is whatever the
    ''' helper returns, typed as Object.
    ''' </summary>
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' HtmlShop_Page_Init passes the table "HtmlShop_Config", a text that already starts with
        ' "WHERE", and the field "Value". The second argument is forwarded as raw text, so a
        ' caller supplies the whole condition, keyword included.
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
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        ' This is the only function routed through ASPX_System_FunctionSystem. Every other
        ' function here goes through ASPX_System_Function or its ASPX_System_FunctionGlobal
        ' member.
        GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    Public Function ReplaceBadChar(ByRef strChar)
        ' This is the only helper call that goes through ASPX_System_CheckAdmin rather than
        ' ASPX_System_Conn. It therefore depends on that object being initialised, not on the
        ' database helper.
        ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function

    ''' <summary>
    ''' The automatic messages MsgSet(0 to 10), one row MsgSet0 to MsgSet10 of HtmlShop_Config each:
    ''' on ("1") or off, subject, text and whether it also goes by e-mail ("1"), joined by "|||".
    ''' ONOFF turns one (MsgID) on or off, Save stores what MessageEdit posts.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Both locals are untyped Objects. cmd holds the MySqlCommand only on the ONOFF or Save
        ' path, and k is the loop index of the listing.
        Dim cmd, k
        ' The connection is opened before any branch runs. The INSERT below executes on conn, and
        ' in ADO.NET ExecuteNonQuery on a connection that is not open throws an
        ' InvalidOperationException. Every exit in this method calls CloseConn, so the two stay
        ' paired.
        OpenConn()
        ' Request.Form yields Nothing when the field was not posted, as on a plain GET. With late
        ' binding, Nothing compares unequal to "ONOFF" and to "Save", so such a request skips the
        ' write and only renders the list.
        HtmlShop_Action = Request.Form("HtmlShop_Action")
        ' Or evaluates both comparisons, which is harmless here because neither has side effects.
        ' Only these two exact action strings lead to a database write, and any other value goes
        ' straight to the listing.
        If HtmlShop_Action = "ONOFF" Or HtmlShop_Action = "Save" Then
            ' This stores into the shared page field i, not a local. It stays a string as posted,
            ' and each use below converts it with CLng again.
            i = Request.Form("MsgID")
            ' OrElse short-circuits, so CLng runs only on numeric text. For example, "abc" fails
            ' IsNumeric and CLng is never reached. "11" and "-1" fail the range test. "2.6" passes
            ' and CLng gives 3, and "2.5" gives 2 because CLng rounds halves to even. The
            ' connection is closed before MessageError is called.
            If Not IsNumeric(i) OrElse CLng(i) < 0 OrElse CLng(i) > 10 Then CloseConn() : MessageError("消息编号错误。")
            ' The config name is built from CLng(i), not from the raw text, so a posted "03" reads
            ' row MsgSet3. The twelve appended bars guarantee that Split returns at least four
            ' elements. An empty stored value gives "||||||||||||", which splits into five empty
            ' strings, so tempSet(0) to tempSet(3) always exist. A full value such as
            ' "1|||Sub|||Text|||1" yields its four fields followed by empty extras.
            tempSet = Split(GetTabField("HtmlShop_Config", "WHERE Name='MsgSet" & CLng(i) & "'", "Value") & "||||||||||||", "|||")
            ' Both actions overwrite field 0. For ONOFF it is the only field replaced, so subject,
            ' text and the mail flag are written back exactly as they were read on the line above.
            ' A missing MsgONOFF becomes "" because "" & Nothing is the empty string.
            tempSet(0) = "" & Request.Form("MsgONOFF")
            If HtmlShop_Action = "Save" Then
                ' Each occurrence of the three-bar separator in the posted subject is turned into
                ' two bars before storing. For example, "a|||b" is stored as "a||b". The "" &
                ' prefix turns a missing field into "".
                tempSet(1) = Replace("" & Request.Form("MsgSubject"), "|||", "||")
                tempSet(2) = Replace("" & Request.Form("tempMsg"), "|||", "||")
                ' Any value other than "1", including the "" produced when MsgMail is not posted,
                ' is listed below as no mail.
                tempSet(3) = "" & Request.Form("MsgMail")
            End If
            ' ON DUPLICATE KEY UPDATE is MySQL syntax. The statement inserts a new Name row, or,
            ' when Name collides with a unique or primary key, rewrites that row's Value instead.
            ' A missing MsgSet row is thus created on first save. The parameter @value appears
            ' twice and is bound once.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Config (Name, Value) VALUES (@name, @value) ON DUPLICATE KEY UPDATE Value=@value", conn)
            ' The name is rebuilt from CLng(i), so it matches the row read on the Split line
            ' above. For example, a posted "2.6" reads and writes MsgSet3.
            cmd.Parameters.AddWithValue("@name", "MsgSet" & CLng(i))
            ' Only the first four elements are joined. The empty extras created by the padding are
            ' dropped, so each save writes three separators. Example: on "1", subject "Welcome",
            ' text "Hi", mail "1" gives "1|||Welcome|||Hi|||1".
            cmd.Parameters.AddWithValue("@value", tempSet(0) & "|||" & tempSet(1) & "|||" & tempSet(2) & "|||" & tempSet(3))
            ' The write completes before the listing below reads the rows again. The table shown
            ' after an ONOFF or Save click therefore already reflects the change.
            cmd.ExecuteNonQuery()
        End If
        ' The eleven event labels fill indices 0 to 10. After this assignment MsgSetShow refers to
        ' the array returned by Split, which has 11 elements. The loop below reads indices 0 to 10
        ' only, so every k it uses has a label.
        MsgSetShow = Split("会员注册|提交订单|订单确认|订单付款|订单发货|订单完成|订单取消|账户变动|竞拍成功|留言回复|找回密码", "|")
        ' This writes the page head, the heading and the six-column header row. The table is left
        ' open here and closed by the last Response.Write, after the connection has been closed.
        Response.Write("<html><head><meta charset=""utf-8""><title>自动消息</title></head><body><h3>自动消息</h3><table border=""1""><tr><th>编号</th><th>事件</th><th>状态</th><th>标题</th><th>同时发邮件</th><th>修改</th></tr>")
        ' One row per message number, 0 to 10, matching both the eleven labels and the range that
        ' the MsgID check accepts. Each pass performs its own GetTabField lookup, so one listing
        ' makes eleven reads.
        For k = 0 To 10
            ' The same padding as on the write path gives every row four fields. A message with no
            ' stored row shows as off, with an empty subject and no mail. tempSet is reassigned on
            ' each pass, so after the loop it holds message 10.
            tempSet = Split(GetTabField("HtmlShop_Config", "WHERE Name='MsgSet" & k & "'", "Value") & "||||||||||||", "|||")
            ' Each row carries its own form that posts back to this page with action ONOFF, its
            ' own MsgID, and MsgONOFF set to the opposite of the current state. For example, if
            ' message 2 is stored as "1|||…", it shows as on and posts "0"; after the post, field
            ' 0 is "0" and the button posts "1". Any field 0 other than "1" counts as off. IIf
            ' evaluates both branches, which is harmless here since both are literals. The subject
            ' is passed through Server.HtmlEncode, while the label comes from the fixed list
            ' above. The edit link hands k to MessageEdit.aspx.
            Response.Write("<tr><td>" & k & "</td><td>" & MsgSetShow(k) & "</td><td><form method=""post"" action=""MessageSet.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""ONOFF""><input type=""hidden"" name=""MsgID"" value=""" & k & """>" & _
                IIf(tempSet(0) = "1", "开启 <input type=""hidden"" name=""MsgONOFF"" value=""0""><input type=""submit"" value=""关闭"">", "关闭 <input type=""hidden"" name=""MsgONOFF"" value=""1""><input type=""submit"" value=""开启"">") & "</form></td>" & _
                "<td>" & Server.HtmlEncode(tempSet(1)) & "</td><td>" & IIf(tempSet(3) = "1", "是", "否") & "</td><td><a href=""MessageEdit.aspx?MsgID=" & k & """>修改</a></td></tr>")
        Next
        ' The database is no longer needed once the eleven rows are written, so the connection is
        ' closed before the closing markup. This is the normal exit, and it pairs with the
        ' OpenConn at the top.
        CloseConn()
        ' This closes the table opened in the header write and ends the document. It runs after
        ' CloseConn, so it needs no database access.
        Response.Write("</table></body></html>")
    End Sub
End Class
