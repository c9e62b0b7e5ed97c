Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Partial Public Class _System_ProductAdd
    Inherits System.Web.UI.Page
''' <summary>
''' Host reference handed to each include object. It is untyped, so members reached through it are
''' resolved at run time.
''' </summary>
Public HtmlShop_Host_Class_Object
''' <summary>
''' Fields declared without As are Object and late-bound. Type mistakes in their use show up only at
''' run time, not at compile time.
''' </summary>
Public ProNo,cid,cabb,ProKey,i,rss,sqll,t,rsMark,SytavexShopXML,AdminUserName,AdminLoginCount,AdminUserFlag,AdminLoginCode,TitleColor,ModiStock,ModiPrice
''' <summary>
''' ASP.NET runs this once per request through Handles MyBase.Load. All of this class's output is
''' written from here, through HtmlShop_Page_Init. This Sub never calls HtmlShop_UnloadIncludeFiles,
''' so the three include objects stay set for the rest of the request.
''' </summary>
Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
' The page is its own host. This field must be set before HtmlShop_InitIncludeFiles, because each
' include object copies it in that call. Setting it later would hand every include object Nothing
' as its host.
Me.HtmlShop_Host_Class_Object   = Me
' If this throws partway, the fields for the objects not yet built are still Nothing. The
' exception then leaves Page_Load before HtmlShop_Page_Init runs, so none of the form markup is
' written for that request.
HtmlShop_InitIncludeFiles()
' HtmlShop_Page_Init runs only after the include objects exist. Every forwarding member below
' dereferences ASPX_System_Conn, so running it earlier would throw a NullReferenceException on the
' first use of conn, a setting or a helper.
HtmlShop_Page_Init()
End Sub

#Region ""
    ''' <summary>
    ''' Each of these three is created fresh per page instance in HtmlShop_InitIncludeFiles. They
    ''' are Nothing before that call and again after HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As HtmlShop._System_Conn
    ''' <summary>
    ''' ReplaceBadChar is the one member of this class that reaches through this field. The object
    ''' is built second, after Conn, and unloaded second.
    ''' </summary>
    Public ASPX_System_CheckAdmin As HtmlShop._System_CheckAdmin
    ''' <summary>
    ''' It is created last and unloaded last, so its lifetime sits inside that of the other two
    ''' objects on the page.
    ''' </summary>
    Public ASPX_System_Color As HtmlShop._System_Color
    ''' <summary>
    ''' Each call builds three new objects and overwrites the fields. Values written earlier through
    ''' the forwarding properties lived on the old Conn, so after a second call they read back as
    ''' whatever the new Conn starts with. The host value copied in comes from this page's own
    ''' field, so that field must already be set, as Page_Load does.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()

        ' Conn is built first because nearly every property and helper in this class reaches
        ' through ASPX_System_Conn. That includes the settings held by its
        ' ASPX_System_Function.ASPX_System_Const and the cookie names held by its
        ' ASPX_System_SetCookies.
        ASPX_System_Conn = New HtmlShop._System_Conn
        ' The host reference is assigned before the object's own HtmlShop_InitIncludeFiles, so
        ' that call already sees this page as host. The same order of create, set host, then init
        ' is kept for CheckAdmin and Color.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ' Nothing in this class assigns ASPX_System_Function, ASPX_System_Const,
        ' ASPX_System_FunctionGlobal, ASPX_System_FunctionSystem or ASPX_System_SetCookies. Every
        ' chain the forwarding members below walk therefore depends on what Conn sets up in this
        ' call or in its constructor.
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()


        ' CheckAdmin is created only after Conn's init has returned. Anything it reaches on the
        ' host during its own init already finds ASPX_System_Conn in place.
        ASPX_System_CheckAdmin = New HtmlShop._System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        ' Color is set up last, with the same steps. Its settings are not forwarded through any
        ' property in this class, so pages that need them reach them through ASPX_System_Color.
        ASPX_System_Color = New HtmlShop._System_Color
        ASPX_System_Color.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ' Color runs its init last, when both ASPX_System_Conn and ASPX_System_CheckAdmin are
        ' already set on the host.
        ASPX_System_Color.HtmlShop_InitIncludeFiles()

    End Sub
    ''' <summary>
    ''' Tears down the three include objects. It needs HtmlShop_InitIncludeFiles to have run to
    ''' completion: if any field is still Nothing, its Unload call throws and the fields after it
    ''' are not cleared.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()

        ' The objects are unloaded in the order they were created, Conn first. Conn's own unload
        ' runs while CheckAdmin and Color still exist.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ' After this, every forwarding property and helper on the page throws until
        ' HtmlShop_InitIncludeFiles runs again. Calling this Sub twice throws at the first Unload
        ' call.
        ASPX_System_Conn = Nothing
        ' When this runs, this page's ASPX_System_Conn is already Nothing. Anything CheckAdmin
        ' reaches through the host during its unload sees no Conn, and any forwarding member it
        ' touched would throw.
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
        ' This object is unloaded last. By now both ASPX_System_Conn and ASPX_System_CheckAdmin
        ' are Nothing on the host.
        ASPX_System_Color.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Color = Nothing

    End Sub
#End Region 
#Region ""
    ''' <summary>
    ''' Shared, so the value is the same for every page instance. It needs no include object, so it
    ''' can be read before HtmlShop_InitIncludeFiles. The key string is passed to
    ''' HtmlShop_Runtime.Data exactly as written.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As [Object]
        Get
            ' Nothing is cached here. Every read makes a fresh call with the same key, so two
            ' reads each return whatever Data gives at that moment.
            Return HtmlShop_Runtime.Data("624220")
        End Get
    End Property
    ''' <summary>
    ''' This has the same shape as QShopWebCode0 with its own key. The two properties share no state
    ''' in this class.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As [Object]
        Get
            Return HtmlShop_Runtime.Data("624394")
        End Get
    End Property
#End Region
#Region ""
    ''' <summary>
    ''' The properties from here to ProPrice hold no state of their own. Both get and set go
    ''' straight to the Conn object, so a value written here is what any other code holding that
    ''' Conn object reads back.
    ''' </summary>
    Public Property conn() As [Object]
        Get
             ' HtmlShop_Page_Init hands this value to a MySqlConnector MySqlCommand. At that point
             ' it must convert to a MySqlConnection at run time, and it must be open before
             ' ExecuteReader, which is why OpenConn is called first there.
             Return Me.ASPX_System_Conn.conn
         End Get
        Set(ByVal Value As [Object])
             ' This writes Conn's field directly, with no type check, because both sides are
             ' Object. A value of the wrong type shows up only when something uses it, such as the
             ' MySqlCommand built in HtmlShop_Page_Init.
             Me.ASPX_System_Conn.conn = Value
        End Set
    End Property
    Public Property connstr() As [Object]
        Get
             Return Me.ASPX_System_Conn.connstr
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.connstr = Value
        End Set
    End Property
    Public Property db() As [Object]
        Get
             Return Me.ASPX_System_Conn.db
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.db = Value
        End Set
    End Property
    Public Property rs() As [Object]
        Get
             Return Me.ASPX_System_Conn.rs
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.rs = Value
        End Set
    End Property
    Public Property rs1() As [Object]
        Get
             Return Me.ASPX_System_Conn.rs1
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    Public Property rs2() As [Object]
        Get
             Return Me.ASPX_System_Conn.rs2
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    Public Property sql() As [Object]
        Get
             Return Me.ASPX_System_Conn.sql
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.sql = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the properties above, this value is stored on the Conn object itself, not on
    ''' ASPX_System_Const.
    ''' </summary>
    Public Property g_Key() As [Object]
        Get
             Return Me.ASPX_System_Conn.g_Key
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    ''' <summary>
    ''' ProPrice lives on Conn itself. This differs from PriceName, which the price rows of the form
    ''' read from ASPX_System_Const.
    ''' </summary>
    Public Property ProPrice() As [Object]
        Get
             Return Me.ASPX_System_Conn.ProPrice
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
    ''' <summary>
    ''' Site settings from here to OtherPich live on ASPX_System_Const, two hops below Conn. Every
    ''' access walks Conn, then ASPX_System_Function, then ASPX_System_Const, so Nothing at any hop
    ''' throws. A set changes the Const object this page's Conn holds, not a copy.
    ''' </summary>
    Public Property IsSqlDataBase() As [Object]
        Get
             ' Each access walks three references before it reaches the setting. A loop that reads
             ' the same setting many times repeats that walk on every pass. Reading it once into a
             ' local gives the same value, provided nothing sets it in between.
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    Public Property DEF_FSOname() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    Public Property DEF_SQLserver() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    Public Property DEF_SQLdatabase() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    Public Property DEF_SQLusername() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    Public Property DEF_SQLpassword() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    Public Property DEF_ShopDatabase() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored on ASPX_System_Const like the other settings. A set here changes it for all code
    ''' sharing that Const object.
    ''' </summary>
    Public Property DEF_QShopWebKey() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    Public Property DEF_KeyID() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    Public Property EnableSiteManageCode() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    Public Property SiteManageCode() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
    Public Property weburl() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
    Public Property HomePage() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    Public Property HTMLname() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
    Public Property TemplateON() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
    Public Property GradeName() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property
    ''' <summary>
    ''' HtmlShop_Page_Init reads this as PriceName(i) for i from 0 to 3. The property itself takes
    ''' no argument, so the index is applied late-bound to the Object it returns, and that value
    ''' must accept indexes 0 through 3. For example, PriceName(2) yields element 2 of that value
    ''' and labels the Price2 input.
    ''' </summary>
    Public Property PriceName() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Property Magazine() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    Public Property Discount0() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    Public Property PriceNo0() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    Public Property PriceShow0() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    Public Property SP() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
    Public Property epaymin() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    Public Property DepositOutMin() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    Public Property epay_key() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    Public Property epay_v_mid() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    Public Property alipay_key() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    Public Property alipay_email() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    Public Property alipay_yck() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    Public Property alipay_partner() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
    Public Property HDFKcity() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    Public Property HDFKcityAll() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
    Public Property lookpage() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    Public Property looknewspage() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    Public Property PnoNews() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
    Public Property ClassSeoFolder() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    Public Property ProductFolder() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    Public Property NewFolder() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    Public Property OtherHtmlName() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    Public Property NewProHtmlName() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
    Public Property ClassSeoISPY() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    Public Property ClassSeoOK() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
    Public Property LookPic() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    Public Property LookPicture() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    Public Property OtherPicw() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    Public Property OtherPich() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
    ''' <summary>
    ''' Cookie and session names from here to DEF_tempCookies are read from and written to Conn's
    ''' ASPX_System_SetCookies object, not ASPX_System_Const.
    ''' </summary>
    Public Property MyHost() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    Public Property DEF_shopCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    Public Property DEF_CartCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    Public Property DEF_shopsession() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
    Public Property DEF_CommendCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    Public Property DEF_HitCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    Public Property DEF_POPerCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    Public Property DEF_BrowseCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    Public Property servName() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.servName
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    Public Property Csbefore() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
    Public Property DEF_AdminCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    Public Property DEF_Adminsession() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    Public Property DEF_Adminrank() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    Public Property DEF_tempCookies() As [Object]
        Get
             Return Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
         End Get
        Set(ByVal Value As [Object])
             Me.ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property
    ''' <summary>
    ''' Only forwards to Conn. Whether a connection is actually opened or closed is decided there,
    ''' and the connection is exposed here only through the conn property.
    ''' </summary>
    Public Sub OpenConn()
         ' Calling without parentheses is allowed for a Sub with no arguments. The call is bound
         ' at compile time because ASPX_System_Conn has a declared type.
         Me.ASPX_System_Conn.OpenConn
        ' Return as the last statement of a Sub has no effect. Removing it changes nothing.
        Return 
    End Sub
    ''' <summary>
    ''' HtmlShop_Page_Init calls this once, right after the brand rows are loaded. It writes the
    ''' rest of the form with the connection closed.
    ''' </summary>
    Public Sub CloseConn()
         Me.ASPX_System_Conn.CloseConn
        Return 
    End Sub
    ''' <summary>
    ''' The result comes back as Object. A caller that tests it in an If relies on a late-bound
    ''' conversion to Boolean at run time.
    ''' </summary>
    Public Function CheckSytavexHtmlShop() As [Object]
        Return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop
    End Function
    ''' <summary>
    ''' The helpers from here on take every argument ByRef and pass it on unchanged. If the target
    ''' also takes it ByRef, any reassignment it makes lands back in the caller's variable, not just
    ''' in a copy.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath As [Object]) As [Object]
          ' The value returned is the target's result passed through as Object, with no conversion
          ' in this class.
          Return Me.ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    ''' <summary>
    ''' Both arguments are forwarded in the same order they are received, Fileurl then Charset.
    ''' Swapping them at a call site is not caught, since both are Object.
    ''' </summary>
    Public Function ReadText(ByRef Fileurl As [Object], ByRef Charset As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl,Charset)
    End Function
    Public Function getEnglish (ByRef HtmlShop_Str As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    Public Function pinyin(ByRef chinese As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    Public Function ReplaceConstChar(ByRef strChar As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    Public Function getFileContents(ByRef strIncludeFile As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    Public Function setFileContents(ByRef strIncludeFile As [Object], ByRef text As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile,text)
    End Function
    Public Function opFileExist(ByRef strFilePathName As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    Public Function opPathExist(ByRef strFilePath As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    Public Function CreateTxtFile(ByRef strFilePathName As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    Public Function CreateDIR(ByRef LocalPath As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    Public Function getHTTPPage(ByRef Path As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    Public Function GetBody(ByRef url As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    Public Function BytesToBstr(ByRef body As [Object], ByRef Cset As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body,Cset)
    End Function
    Public Function URLtoHTML(ByRef strPageURL As [Object], ByRef strTargetPathFile As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL,strTargetPathFile)
    End Function
    ''' <summary>
    ''' The five arguments reach ShowPageNav positionally. Because all are Object, a call with them
    ''' in the wrong order compiles and fails, or renders wrongly, only at run time.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages As [Object], ByRef page As [Object], ByRef pno As [Object], ByRef total As [Object], ByRef strlink As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages,page,pno,total,strlink)
    End Function
    Public Function ShowPageNav1(ByRef intTotalNum As [Object], ByRef intPerPageNum As [Object], ByRef intCurrentPage As [Object], ByRef strLink As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum,intPerPageNum,intCurrentPage,strLink)
    End Function
    ''' <summary>
    ''' HtmlShop_Page_Init calls this with "classid", cid and an empty string, and concatenates the
    ''' result into the form, so the return value must convert to a string. cid is a field passed
    ''' ByRef, so if the target reassigns its second parameter, cid holds the new value afterwards.
    ''' The two literals go through temporaries, and nothing flows back to them.
    ''' </summary>
    Public Function SelectProClass(ByRef strSname As [Object], ByRef intSelectedID As [Object], ByRef strDispID0 As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname,intSelectedID,strDispID0)
    End Function
    Public Function BatchSelectProClass(ByRef strSname As [Object], ByRef intSelectedID As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname,intSelectedID)
    End Function
    ''' <summary>
    ''' Takes no arguments and returns whatever the Function object returns. Without Me this still
    ''' refers to this page's ASPX_System_Conn.
    ''' </summary>
    Public Function UpdateClassProNum() As [Object]
        Return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum
    End Function
    Public Function ShowActionMsg(ByRef strMsgTitle As [Object], ByRef strMsg As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle,strMsg)
    End Function
    Public Function AutoConfirm(ByRef intDays As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    Public Function ShowPage(ByRef sfilename As [Object], ByRef totalnumber As [Object], ByRef MaxPerPage As [Object], ByRef ShowTotal As [Object], ByRef ShowAllPages As [Object], ByRef strUnit As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename,totalnumber,MaxPerPage,ShowTotal,ShowAllPages,strUnit)
    End Function
    Public Function JoinChar(ByRef strUrl As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    Public Function Savefile(ByRef File_Body As [Object], ByRef File_Name As [Object], ByRef Cset As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body,File_Name,Cset)
    End Function
    Public Function MessageError(ByRef ErrorContent As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    ''' <summary>
    ''' From here to GetStr2D the helpers reach one level deeper, through
    ''' ASPX_System_FunctionGlobal. A Nothing at that level throws even when Conn and
    ''' ASPX_System_Function are set.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName As [Object], ByRef ParaType As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName,ParaType)
    End Function
    Public Function FormatSQL(ByRef strChar As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    Public Function disHTMLEncode2(ByRef fString As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    Public Function HTMLEncode2(ByRef fString As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    Public Function dvHTMLEncode(ByRef fString As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    Public Function strGetTime(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    ''' <summary>
    ''' strGetTime, strGetDate, strGetTimeM, strGetYM and strGetTimeHN each take one date argument.
    ''' They differ only in which member of the FunctionGlobal object they call.
    ''' </summary>
    Public Function strGetDate(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    Public Function GetDateNum(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    Public Function strGetTimeM(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    Public Function strGetYM(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    Public Function strGetTimeHN(ByRef dDate As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    Public Function strGetTimeDHMS(ByRef intTimeS As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    Public Function GetRandNum(ByRef intNum As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    Public Function GetStrRandNum(ByRef intTotal As [Object], ByRef intNum As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal,intNum)
    End Function
    ''' <summary>
    ''' Takes no arguments, so each call depends only on the Function object's own state.
    ''' </summary>
    Public Function CreateSerial() As [Object]
        Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial
    End Function
    Public Function EnSunCode(ByRef strCryptThis As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    ''' <summary>
    ''' The three arguments are passed in the order received. The Function object alone decides how
    ''' strlen and strend are applied.
    ''' </summary>
    Public Function gotTopic(ByRef HtmlShop_Str As [Object], ByRef strlen As [Object], ByRef strend As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str,strlen,strend)
    End Function
    Public Function GetTabField(ByRef TabName As [Object], ByRef StrLimit As [Object], ByRef FieldName As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)
    End Function
    Public Function GetAllSortID(ByRef intClassID As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    Public Function ReplaceGLable(ByRef strCode As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    Public Function GetGlobalSub(ByRef intNum As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    Public Function GetRealURL(ByRef strURL As [Object], ByRef strWebPath As [Object], ByRef intID As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL,strWebPath,intID)
    End Function
    ''' <summary>
    ''' The first three arguments match GetRealURL in the same positions, with ClassSeo added as a
    ''' fourth. A call can therefore switch between the two by adding or dropping that last
    ''' argument.
    ''' </summary>
    Public Function SeoGetRealURL(ByRef strURL As [Object], ByRef strWebPath As [Object], ByRef intID As [Object], ByRef ClassSeo As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL,strWebPath,intID,ClassSeo)
    End Function
    Public Function AbsoluteURL(ByRef strURL As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    Public Function GetStr1D(ByRef strGX As [Object], ByRef str1D As [Object], ByRef intX As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX,str1D,intX)
    End Function
    Public Function GetStr2D(ByRef strGX As [Object], ByRef strGY As [Object], ByRef str2D As [Object], ByRef intX As [Object], ByRef intY As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX,strGY,str2D,intX,intY)
    End Function
    ''' <summary>
    ''' This is the only helper routed through ASPX_System_FunctionSystem instead of
    ''' ASPX_System_FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid As [Object], ByRef intNum As [Object]) As [Object]
          Return Me.ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid,intNum)
    End Function
    ''' <summary>
    ''' This is the only helper that goes to CheckAdmin rather than Conn. It works even if the Conn
    ''' object is Nothing, but needs ASPX_System_CheckAdmin to be set.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar As [Object]) As [Object]
          Return Me.ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
#End Region 
    ''' <summary>
    ''' The empty product form, with the category cid chosen and a new product number ProNo;
    ''' it posts to System_SaveProduct.aspx.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' Request with a key searches the query string, form, cookies and server variables in that
        ' order. A classid from any of these is taken.
        cid = Request("classid")
        ' An absent value, or one IsNumeric rejects such as abc, becomes 0. A numeric value stays
        ' the string it came in as, so 12 stays "12", and 12.5 also passes.
        If Not IsNumeric(cid) Then cid = 0
        ' A new number is made on every request, including a reload of this form. It is written
        ' into an editable text input, so the value posted is whatever that field holds at submit
        ' time.
        ProNo = CreateSerial()
        ' The connection stays open from here until CloseConn. SelectProClass, called inside the
        ' first Response.Write, is therefore evaluated while it is open.
        OpenConn()
        ' rsMark is a page field typed Object, so Load and Rows below are bound at run time
        ' against the DataTable stored here.
        rsMark = New System.Data.DataTable()
        ' Rows are sorted by follows, then Markid. Two brands with the same follows value, say
        ' Markid 7 and 3, are listed as 3 then 7. Load pulls all rows into memory, so the loop
        ' below needs no open reader.
        rsMark.Load(New MySqlConnector.MySqlCommand("SELECT Markid, MarkName FROM HtmlShop_Mark ORDER BY follows, Markid", conn).ExecuteReader())
        ' The hidden HtmlShop_Action field sends Add with the post. The action is a relative file
        ' name, so the browser posts to System_SaveProduct.aspx in the same folder as this page's
        ' URL. The brand select opens with an option of value 0 ahead of the table rows, so a form
        ' posted without choosing a brand sends Markid 0.
        Response.Write("<html><head><meta charset=""utf-8""><title>添加商品</title></head><body><h3>添加商品</h3><form method=""post"" action=""System_SaveProduct.aspx""><input type=""hidden"" name=""HtmlShop_Action"" value=""Add""><table>" & _
            "<tr><td>分类</td><td>" & SelectProClass("classid", cid, "") & "</td></tr><tr><td>品牌</td><td><select name=""Markid""><option value=""0"">无</option>")
        ' The loop variable is the page field t, typed Object. Each item is a DataRow, and
        ' t("Markid") is resolved at run time as a lookup by column name. After the loop ends, the
        ' field still holds the last row.
        For Each t In rsMark.Rows
            ' MarkName goes through Server.HtmlEncode, so a brand named A<B is written as A&lt;B
            ' and still shows as A<B in the list.
            Response.Write("<option value=""" & t("Markid") & """>" & Server.HtmlEncode(t("MarkName")) & "</option>")
        Next
        ' After this, the remaining writes use only PriceName and literal markup.
        CloseConn()
        ' Only the ProNo input is pre-filled, with the serial made above. ProName and TitleColor
        ' start empty.
        Response.Write("</select></td></tr><tr><td>编号</td><td><input name=""ProNo"" value=""" & ProNo & """></td></tr><tr><td>名称</td><td><input name=""ProName"" size=""50""> 标题颜色 <input name=""TitleColor"" size=""8""></td></tr>")
        ' The counter is the page field i, typed Object. The loop runs four times, for 0, 1, 2 and
        ' 3.
        For i = 0 To 3
            ' Each pass writes one row whose input name is Price followed by the index, so the
            ' form posts Price0 to Price3, each starting at 0. For i = 1, the label is
            ' PriceName(1) and the input is named Price1.
            Response.Write("<tr><td>" & PriceName(i) & "</td><td><input name=""Price" & i & """ value=""0""></td></tr>")
        Next
        ' Score, Point and Stock start at 0, and Kind posts either 0 or 1. The Hide checkbox is
        ' sent as Hide=1 only when ticked. When it is unticked, the browser leaves it out of the
        ' post entirely. The textareas all start empty.
        Response.Write("<tr><td>赠送积分</td><td><input name=""Score"" value=""0""></td></tr><tr><td>赠送点券</td><td><input name=""Point"" value=""0""></td></tr><tr><td>库存</td><td><input name=""Stock"" value=""0""></td></tr>" & _
            "<tr><td>图片</td><td><input name=""Picture"" size=""50""></td></tr><tr><td>类型</td><td><select name=""Kind""><option value=""0"">普通商品</option><option value=""1"">点卡商品</option></select> <input type=""checkbox"" name=""Hide"" value=""1"">隐藏</td></tr>" & _
            "<tr><td>购买须填信息</td><td><textarea name=""NeedInfo"" rows=""3"" cols=""50""></textarea></td></tr><tr><td>附加选项</td><td><textarea name=""AddInfo"" rows=""3"" cols=""50""></textarea></td></tr>" & _
            "<tr><td>商品描述</td><td><textarea name=""Content"" rows=""10"" cols=""70""></textarea></td></tr><tr><td>备注</td><td><textarea name=""remark"" rows=""3"" cols=""50""></textarea></td></tr>" & _
            "</table><p><input type=""submit"" value=""保存""></p></form></body></html>")
    End Sub
End Class
