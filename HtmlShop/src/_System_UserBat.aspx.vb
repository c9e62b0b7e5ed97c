' Runs a management page that applies one action to a batch of shop members, whose user ids arrive
' in the posted checkbox field as a comma-separated list. Page_Load makes the page its own host
' object, builds the connection, admin-check and e-mail helpers, then calls HtmlShop_Page_Init.
' HtmlShop_Page_Init either renders forms for the selection or performs the posted action through
' parameterized MySqlConnector commands that match rows with FIND_IN_SET. The long run of
' pass-through properties and functions exposes the helpers' state and routines on the page, so
' they can be used only after HtmlShop_InitIncludeFiles has created those helpers. Every rendered
' form posts back to this page with the same id list, so the second request carries out the chosen
' action and reports a count.
Partial Public Class _System_UserBat
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared and read-only, so it can be read without a page instance; it always returns the same
    ''' fixed string.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0()
            Get
                Return "String_Red"
            End Get
        End Property

    ''' <summary>
    ''' Same pattern as QShopWebCode0: a shared read-only property with its own fixed string.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1()
            Get
                Return "String_Blue"
            End Get
    End Property

    ''' <summary>
    ''' Created in HtmlShop_InitIncludeFiles and set back to Nothing in HtmlShop_UnloadIncludeFiles.
    ''' Every property and function down to GetAuctionRec forwards through this field, so touching
    ''' any of them before initialization, or after unloading, dereferences Nothing and throws.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
        ''' <summary>
        ''' Every MySqlCommand in this page takes this value as its connection. OpenConn must
        ''' therefore run before any command executes, and CloseConn only after the last one.
        ''' </summary>
        Public Property conn() 'Access库变量
            Get
                Return ASPX_System_Conn.conn
            End Get
            Set(ByVal Value)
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
        ''' <summary>
        ''' The page assigns DataTables to this property when it lists the selected users or
        ''' collects e-mail addresses. The table therefore ends up stored in ASPX_System_Conn.rs,
        ''' where other code using that helper can see it.
        ''' </summary>
        Public Property rs() 'Access库变量
            Get
                Return ASPX_System_Conn.rs
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.rs = Value
            End Set
        End Property
        Public Property rs1() 'Access库变量
            Get
                Return ASPX_System_Conn.rs1
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.rs1 = Value
            End Set
        End Property
        Public Property rs2() 'Access库变量
            Get
                Return ASPX_System_Conn.rs2
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.rs2 = Value
            End Set
        End Property
        ''' <summary>
        ''' A plain forward with no logic; the value lives in ASPX_System_Conn, not on the page.
        ''' </summary>
        Public Property sql() 'SQL语句变量
            Get
                Return ASPX_System_Conn.sql
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.sql = Value
            End Set
        End Property
        Public Property g_Key()
            Get
                Return ASPX_System_Conn.g_Key
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.g_Key = Value
            End Set
        End Property
        Public Property ProPrice()
            Get
                Return ASPX_System_Conn.ProPrice
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ProPrice = Value
            End Set
        End Property

        ''' <summary>
        ''' From here to OtherPich, each property reads and writes a setting two levels down, on
        ''' ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const. Writing one changes it for
        ''' everything that shares that helper chain in this request.
        ''' </summary>
        Public Property IsSqlDataBase()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
            End Set
        End Property
        Public Property DEF_FSOname()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
            End Set
        End Property
        Public Property DEF_SQLserver()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
            End Set
        End Property
        Public Property DEF_SQLdatabase()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
            End Set
        End Property
        Public Property DEF_SQLusername()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
            End Set
        End Property
        Public Property DEF_SQLpassword()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
            End Set
        End Property
        Public Property DEF_ShopDatabase()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
            End Set
        End Property
        Public Property DEF_QShopWebKey()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
            End Set
        End Property
        Public Property DEF_KeyID()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
            End Set
        End Property
        Public Property EnableSiteManageCode()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
            End Set
        End Property
        Public Property SiteManageCode()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
            End Set
        End Property
        Public Property weburl()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
            End Set
        End Property
        Public Property HomePage()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
            End Set
        End Property
        Public Property HTMLname()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
            End Set
        End Property
        Public Property TemplateON()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
            End Set
        End Property
        ''' <summary>
        ''' GradeOptions reads GradeName(0) through this property to label grade 0, so the setting
        ''' must be indexable and have a first element.
        ''' </summary>
        Public Property GradeName()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
            End Set
        End Property
        Public Property PriceName()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
            End Set
        End Property
        Public Property Magazine()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
            End Set
        End Property
        Public Property Discount0()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
            End Set
        End Property
        Public Property PriceNo0()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
            End Set
        End Property
        Public Property PriceShow0()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
            End Set
        End Property
        Public Property SP()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
            End Set
        End Property
        Public Property epaymin()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
            End Set
        End Property
        Public Property DepositOutMin()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
            End Set
        End Property
        Public Property epay_key()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
            End Set
        End Property
        Public Property epay_v_mid()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
            End Set
        End Property
        Public Property alipay_key()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
            End Set
        End Property
        Public Property alipay_email()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
            End Set
        End Property
        Public Property alipay_yck()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
            End Set
        End Property
        Public Property alipay_partner()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
            End Set
        End Property
        Public Property HDFKcity()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
            End Set
        End Property
        Public Property HDFKcityAll()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
            End Set
        End Property
        Public Property lookpage()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
            End Set
        End Property
        Public Property looknewspage()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
            End Set
        End Property
        Public Property PnoNews()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
            End Set
        End Property
        Public Property ClassSeoFolder()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
            End Set
        End Property
        Public Property ProductFolder()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
            End Set
        End Property
        Public Property NewFolder()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
            End Set
        End Property
        Public Property OtherHtmlName()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
            End Set
        End Property
        Public Property NewProHtmlName()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
            End Set
        End Property
        Public Property ClassSeoISPY()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
            End Set
        End Property
        Public Property ClassSeoOK()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
            End Set
        End Property
        Public Property LookPic()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
            End Set
        End Property
        Public Property LookPicture()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
            End Set
        End Property

        Public Property OtherPicw()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
            End Set
        End Property
        Public Property OtherPich()
            Get
                Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
            End Set
        End Property

        ''' <summary>
        ''' From MyHost through DEF_tempCookies, the properties forward to
        ''' ASPX_System_Conn.ASPX_System_SetCookies instead of the settings object. They add no
        ''' logic of their own.
        ''' </summary>
        Public Property MyHost()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
            End Set
        End Property
        Public Property DEF_shopCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
            End Set
        End Property
        Public Property DEF_CartCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
            End Set
        End Property
        Public Property DEF_shopsession()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
            End Set
        End Property
        Public Property DEF_CommendCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
            End Set
        End Property
        Public Property DEF_HitCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
            End Set
        End Property
        Public Property DEF_POPerCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
            End Set
        End Property
        Public Property DEF_BrowseCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
            End Set
        End Property
        Public Property servName()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.servName
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
            End Set
        End Property
        Public Property Csbefore()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
            End Set
        End Property
        Public Property DEF_AdminCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
            End Set
        End Property
        Public Property DEF_Adminsession()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
            End Set
        End Property
        Public Property DEF_Adminrank()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
            End Set
        End Property
        Public Property DEF_tempCookies()
            Get
                Return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
            End Get
            Set(ByVal Value)
                ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
            End Set
        End Property
        ''' <summary>
        ''' The existing comment aside, this and CloseConn only delegate. The page calls OpenConn
        ''' once before its Select Case and closes the connection on every path it takes.
        ''' </summary>
        Public Sub OpenConn() 'Access链接函数
            ASPX_System_Conn.OpenConn()
        End Sub
        Public Sub CloseConn() 'Access链接函数
            ASPX_System_Conn.CloseConn()
        End Sub
        ''' <summary>
        ''' Each function below returns the helper's result by assigning to its own name. Arguments
        ''' are passed ByRef straight through, so if the helper also takes a parameter ByRef and
        ''' writes to it, the caller's variable changes too.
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
        ''' Two pager builders with different argument sets; both only forward to
        ''' ASPX_System_Function.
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
        ''' <summary>
        ''' The page uses this to report the outcome of an action, passing a title and an HTML body
        ''' that ends with a link back to the member list.
        ''' </summary>
        Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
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
        ''' <summary>
        ''' The page calls this for an empty selection, a non-numeric amount, or a missing title or
        ''' body. It always closes the connection first when one is open.
        ''' </summary>
        Public Function MessageError(ByRef ErrorContent)
            MessageError = ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
        End Function
        ''' <summary>
        ''' From SafeRequest through GetStr2D, the calls go one level deeper, to
        ''' ASPX_System_Function.ASPX_System_FunctionGlobal.
        ''' </summary>
        Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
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
        Public Function DeSytavexKeyCode(ByRef strEncrypted)
            DeSytavexKeyCode = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
        End Function
        Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
            gotTopic = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
        End Function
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
        ''' The only forward that goes to ASPX_System_FunctionSystem rather than to FunctionGlobal.
        ''' </summary>
        Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
            GetAuctionRec = ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
        End Function
        ''' <summary>
        ''' Created and released alongside ASPX_System_Conn in the init and unload routines; the
        ''' page reaches it only through ReplaceBadChar.
        ''' </summary>
        Public ASPX_System_CheckAdmin As _System_CheckAdmin
        Public Function ReplaceBadChar(ByRef strChar)
            ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
        End Function
        ''' <summary>
        ''' The page uses both Jmail and the errText field of this object directly. That field is
        ''' read after each call to decide whether the message counted as sent.
        ''' </summary>
        Public ASPX_System_EMail As _System_EMail
        ''' <summary>
        ''' SendMail through ewebmail forward the mail settings held on ASPX_System_EMail, without
        ''' any checks.
        ''' </summary>
        Public Property SendMail()
            Get
                Return ASPX_System_EMail.SendMail
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.SendMail = Value
            End Set
        End Property
        Public Property eMailType()
            Get
                Return ASPX_System_EMail.eMailType
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.eMailType = Value
            End Set
        End Property
        Public Property eloginname()
            Get
                Return ASPX_System_EMail.eloginname
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.eloginname = Value
            End Set
        End Property
        Public Property eloginpsw()
            Get
                Return ASPX_System_EMail.eloginpsw
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.eloginpsw = Value
            End Set
        End Property
        Public Property eloginaddr()
            Get
                Return ASPX_System_EMail.eloginaddr
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.eloginaddr = Value
            End Set
        End Property
        Public Property ewebname()
            Get
                Return ASPX_System_EMail.ewebname
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.ewebname = Value
            End Set
        End Property
        Public Property ewebmail()
            Get
                Return ASPX_System_EMail.ewebmail
            End Get
            Set(ByVal Value)
                ASPX_System_EMail.ewebmail = Value
            End Set
        End Property
        ''' <summary>
        ''' A Sub, so it returns nothing. The Mail action learns whether a send succeeded by reading
        ''' ASPX_System_EMail.errText afterwards.
        ''' </summary>
        Public Sub Jmail(ByRef email, ByRef topic, ByRef mailbody)
            ASPX_System_EMail.Jmail(email, topic, mailbody)
        End Sub

    ''' <summary>
    ''' Set to the page itself in Page_Load, then copied into each helper before that helper
    ''' initializes.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    ''' <summary>
    ''' Holds the option HTML built by GradeOptions for the grade select box.
    ''' </summary>
    Public opGRD
    Public opGRP
    Public UserBat
    ''' <summary>
    ''' The message title; UserMsg below holds the body. Both are forced to strings, so a missing
    ''' field becomes an empty string.
    ''' </summary>
    Public tempMsg
    Public addscore
    Public addpoint
    ''' <summary>
    ''' Holds the signed amount in the Score and Point actions and the sent-mail counter in the Mail
    ''' action.
    ''' </summary>
    Public i
    Public UserMsg
    ''' <summary>
    ''' The posted HtmlShop_Action value, which selects the branch in HtmlShop_Page_Init.
    ''' </summary>
    Public t
    ''' <summary>
    ''' Holds the result text of an action, or the shared opening form tag when the forms are
    ''' rendered.
    ''' </summary>
    Public temp
    Public SytavexShopXML
    ''' <summary>
    ''' Passed as the sender name for site messages in the Msg action.
    ''' </summary>
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    ''' <summary>
    ''' Each helper gets the host object before its own HtmlShop_InitIncludeFiles runs, so that
    ''' initialization can already reach the page. ASPX_System_Conn is created first.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

        ASPX_System_EMail = New _System_EMail
        ASPX_System_EMail.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_EMail.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Unloads each helper and then drops the reference. After this, any forwarding property or
    ''' function fails until HtmlShop_InitIncludeFiles runs again.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ASPX_System_EMail.HtmlShop_UnloadIncludeFiles()
        ASPX_System_EMail = Nothing
    End Sub

    ''' <summary>
    ''' The order matters: the host object must be set before the helpers are created, and the
    ''' helpers must exist before HtmlShop_Page_Init uses conn, OpenConn or MessageError.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Batch work on the members selected in _System_User (their userids in "checkbox"): without an
    ''' action it shows the forms; Grade sets their grade, Score and Point add to their score or
    ''' points (with a line in the account log each), Msg leaves them a site message, Mail sends
    ''' them an e-mail.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Declared without types, so both are Object and late bound. cmd starts as Nothing, and
        ' that stays true for any action value that matches no Case.
        Dim cmd, k
        ' Concatenating with an empty string turns a missing field into an empty string, so the
        ' empty-selection check below works even when nothing was posted.
        UserBat = "" & Request.Form("checkbox")
        If UserBat = "" Then MessageError("请先选择会员。")
        t = Request.Form("HtmlShop_Action")
        addscore = Request.Form("addscore")
        addpoint = Request.Form("addpoint")
        tempMsg = "" & Request.Form("tempMsg")
        UserMsg = "" & Request.Form("UserMsg")
        ' Opened before the branches because every command takes conn. Each validation failure
        ' inside a branch calls CloseConn before MessageError.
        OpenConn()
        Select Case t
            Case "Grade"
                ' The @ids parameter is not added here. The shared block after End Select adds it
                ' to whatever command is left in cmd and runs it, and this Grade command is run
                ' that way.
                cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_User SET grade=@grade WHERE FIND_IN_SET(userid, @ids)", conn)
                ' CLng converts the posted grade, so a value that is not a number makes the
                ' conversion throw before anything runs.
                cmd.Parameters.AddWithValue("@grade", CLng(Request.Form("grade")))
                temp = "个会员的等级已修改。"
            Case "Score", "Point"
                ' Picks the raw text of the field that matches the action: addscore for Score,
                ' addpoint for Point.
                i = IIf(t = "Score", addscore, addpoint)
                If Not IsNumeric(i) Then CloseConn() : MessageError("请填写数量。")
                ' One INSERT ... SELECT writes a log row for every matched user in a single
                ' statement. Because it runs right here rather than in the shared block, it needs
                ' its own @ids parameter.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_InOut (owner, mtype, InAmount, OutAmount, kind, remark) SELECT username, @mtype, @in, @out, 0, '批量调整' FROM HtmlShop_User WHERE FIND_IN_SET(userid, @ids)", conn)
                ' Marks the log row's type: 1 for a Score change, 2 for a Point change.
                cmd.Parameters.AddWithValue("@mtype", IIf(t = "Score", 1, 2))
                ' Splits the signed amount across the two columns. For example, 12 logs InAmount
                ' 12 and OutAmount 0, while -5 logs InAmount 0 and OutAmount 5.
                cmd.Parameters.AddWithValue("@in", IIf(CDec(i) > 0, CDec(i), 0))
                cmd.Parameters.AddWithValue("@out", IIf(CDec(i) < 0, -CDec(i), 0))
                cmd.Parameters.AddWithValue("@ids", UserBat)
                cmd.ExecuteNonQuery()
                ' The column name is concatenated in, but in this branch t can only be Score or
                ' Point. The statement is therefore either SET Score=Score+@n or SET
                ' Point=Point+@n, with the amount bound as a parameter. CStr fixes the late-bound
                ' concatenation to a string.
                cmd = New MySqlConnector.MySqlCommand(CStr("UPDATE HtmlShop_User SET " & t & "=" & t & "+@n WHERE FIND_IN_SET(userid, @ids)"), conn)
                ' A negative amount lowers the balance; for example, -5 yields Score=Score+-5. The
                ' count reported later comes from this UPDATE, not from the log INSERT.
                cmd.Parameters.AddWithValue("@n", CDec(i))
                temp = "个会员的" & IIf(t = "Score", "积分", "点数") & "已增加 " & i & "。"
            Case "Msg"
                ' Both the title and the body are required. The two checks are joined with Or, so
                ' an empty value in either field stops the action.
                If tempMsg = "" Or UserMsg = "" Then CloseConn() : MessageError("请填写标题和内容。")
                ' Inserts one message row per matched user, with mtype 0 and AdminUserName as the
                ' sender. @ids is added in the shared block below.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Message (owner, mtype, title, content, FromName) SELECT username, 0, @title, @content, @from FROM HtmlShop_User WHERE FIND_IN_SET(userid, @ids)", conn)
                cmd.Parameters.AddWithValue("@title", tempMsg)
                cmd.Parameters.AddWithValue("@content", UserMsg)
                cmd.Parameters.AddWithValue("@from", AdminUserName)
                temp = "个会员已收到站内消息。"
            Case "Mail"
                If tempMsg = "" Or UserMsg = "" Then CloseConn() : MessageError("请填写标题和内容。")
                ' The email<>'' condition drops empty addresses. It also drops NULL addresses,
                ' because comparing NULL gives NULL rather than true.
                cmd = New MySqlConnector.MySqlCommand("SELECT email FROM HtmlShop_User WHERE FIND_IN_SET(userid, @ids) AND email<>''", conn)
                cmd.Parameters.AddWithValue("@ids", UserBat)
                rs = New System.Data.DataTable()
                rs.Load(cmd.ExecuteReader())
                ' Clearing cmd makes the shared block skip ExecuteNonQuery, so the reported count
                ' comes from i rather than from an affected-row number.
                cmd = Nothing
                temp = ""
                i = 0
                For Each k In rs.Rows
                    Jmail(CStr(k("email")), tempMsg, UserMsg)
                    ' A send counts only when errText is empty after the call. Otherwise the
                    ' address and the error are HTML-encoded and appended as a new line of the
                    ' result.
                    If ASPX_System_EMail.errText = "" Then i = i + 1 Else temp = temp & "<br>" & Server.HtmlEncode(k("email")) & "：" & Server.HtmlEncode(ASPX_System_EMail.errText)
                Next
                ' For example, two successes and one failure give "已发送 2 封邮件。" followed by one
                ' <br> line naming the failed address and its error.
                temp = "已发送 " & i & " 封邮件。" & temp
        End Select
        ' Any non-empty action ends the request here with a result page. Only a post with no
        ' action falls through to render the forms.
        If t <> "" Then
            If Not cmd Is Nothing Then
                cmd.Parameters.AddWithValue("@ids", UserBat)
                ' ExecuteNonQuery returns the number of affected rows, which is prefixed to the
                ' text. For example, a Grade change for three users reads "3 个会员的等级已修改。".
                temp = cmd.ExecuteNonQuery() & " " & temp
            End If
            CloseConn()
            ' The message body is HTML and includes a link back to _System_User.aspx.
            ShowActionMsg("批量处理", temp & "<br><a href=""_System_User.aspx"">返回会员管理</a>")
            Exit Sub
        End If
        ' Reads the usernames of the selection so the page can show who will be affected.
        cmd = New MySqlConnector.MySqlCommand("SELECT username FROM HtmlShop_User WHERE FIND_IN_SET(userid, @ids)", conn)
        cmd.Parameters.AddWithValue("@ids", UserBat)
        rs = New System.Data.DataTable()
        rs.Load(cmd.ExecuteReader())
        ' Runs before CloseConn because GradeOptions queries the database on the same conn.
        opGRD = GradeOptions()
        CloseConn()
        Response.Write("<html><head><meta charset=""utf-8""><title>批量处理会员</title></head><body><h3>批量处理会员</h3><p>所选会员：")
        For Each k In rs.Rows
            ' Usernames are HTML-encoded before they are written out.
            Response.Write(Server.HtmlEncode(k("username")) & " ")
        Next
        ' This opening form tag is reused for all four forms. Its hidden checkbox field carries
        ' the same id list into the next post, encoded so that it can sit inside the attribute
        ' value.
        temp = "<form method=""post"" action=""_System_UserBat.aspx""><input type=""hidden"" name=""checkbox"" value=""" & Server.HtmlEncode(UserBat) & """>"
        ' The first three forms each fix the action in a hidden field. The last form carries no
        ' such field; its two buttons share the name HtmlShop_Action, so only the clicked button's
        ' value, Msg or Mail, is posted with the title and body.
        Response.Write("</p>" & temp & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Grade"">修改等级为 <select name=""grade"">" & opGRD & "</select> <input type=""submit"" value=""修改""></form>" & _
            temp & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Score"">增加积分 <input name=""addscore"" size=""8""> <input type=""submit"" value=""增加""></form>" & _
            temp & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Point"">增加点数 <input name=""addpoint"" size=""8""> <input type=""submit"" value=""增加""></form>" & _
            temp & "<p>标题 <input name=""tempMsg"" size=""50""></p><p><textarea name=""UserMsg"" rows=""5"" cols=""60""></textarea></p>" & _
            "<p><button type=""submit"" name=""HtmlShop_Action"" value=""Msg"">发送站内消息</button> <button type=""submit"" name=""HtmlShop_Action"" value=""Mail"">发送邮件</button></p></form></body></html>")
    End Sub

    ''' <summary>
    ''' The grades as options: 0 the settings' grade, then the rows of HtmlShop_Grade.
    ''' </summary>
    Function GradeOptions()
        ' Uses its own local DataTable rather than rs, so the shared rs that the form lists
        ' usernames from is left untouched.
        Dim cmd, k, rsGrade
        ' Sorting by id makes the options appear in id order after the fixed grade 0 entry.
        cmd = New MySqlConnector.MySqlCommand("SELECT id, GradeName FROM HtmlShop_Grade ORDER BY id", conn)
        rsGrade = New System.Data.DataTable()
        rsGrade.Load(cmd.ExecuteReader())
        ' Grade 0 is not read from HtmlShop_Grade. Its label is the first element of the GradeName
        ' setting, and it is the first option.
        GradeOptions = "<option value=""0"">" & GradeName(0) & "</option>"
        For Each k In rsGrade.Rows
            ' Each row adds an option whose value is the grade id and whose text is the
            ' HTML-encoded grade name.
            GradeOptions = GradeOptions & "<option value=""" & k("id") & """>" & Server.HtmlEncode(k("GradeName")) & "</option>"
        Next
    End Function
End Class
