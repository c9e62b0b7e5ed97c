' Runs an admin page that makes discount coupons. On a GET, or on any post whose saveaction field
' is not "save", it writes a small HTML form. When that form is posted back, it reads the count,
' type, amount, percentage and expiry, inserts one HtmlShop_Coupon row per comma-separated code,
' and redirects to CouponList.Aspx. Page_Load drives the whole request: it points
' HtmlShop_Host_Class_Object at the page, builds the _System_Conn and _System_CheckAdmin helpers,
' and then runs HtmlShop_Page_Init. Almost every other property and function passes straight
' through to those helpers or to objects reached through ASPX_System_Conn, so the page keeps none
' of that state itself. Those pass-through members work only between HtmlShop_InitIncludeFiles and
' HtmlShop_UnloadIncludeFiles, because outside that window the helper fields are Nothing.
Option Explicit On


Imports System
Imports System.Data.Sql
Imports System.IO
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Mail.MailMessage 
Imports System.Security.Cryptography

Partial Public Class _System_Coupon
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Set to Me in Page_Load and then copied into both helpers by HtmlShop_InitIncludeFiles, so it
    ''' has to be assigned before that call. It is declared As Object, so members reached through it
    ''' are bound at run time.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object '应用程序宿主类

    ''' <summary>
    ''' These fields are declared without As, so each is an Object. HtmlShop_Page_Init fills the
    ''' ones it uses from the posted form. Depending on the field, that value is a Double from Val,
    ''' a trimmed string, a Date or DBNull.Value. coupon_i holds the code of the current loop pass.
    ''' </summary>
    Public saveaction, coupon_i, num, c_type, c_price, c_discount, c_used, c_date
    Public SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

    ''' <summary>
    ''' This field is Nothing until HtmlShop_InitIncludeFiles runs. Nearly every forwarding member
    ''' below dereferences it, so they throw NullReferenceException if called before that or after
    ''' HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn As _System_Conn
    ''' <summary>
    ''' Has the same lifetime as ASPX_System_Conn. In this class only ReplaceBadChar goes through
    ''' it.
    ''' </summary>
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Each helper gets the host object before its own HtmlShop_InitIncludeFiles runs, so its setup
    ''' already sees this page. Conn is built before CheckAdmin. A second call replaces both fields
    ''' with new instances without unloading the previous ones.
    ''' </summary>
    Public Overloads Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn
        ASPX_System_Conn.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()

        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = Me.HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Unloads each helper and then clears its field, so any forwarding member called afterwards
    ''' throws NullReferenceException. Calling this before HtmlShop_InitIncludeFiles fails the same
    ''' way on its first line.
    ''' </summary>
    Public Overloads Sub HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub
    
    ''' <summary>
    ''' The order matters here. The host has to be Me before HtmlShop_InitIncludeFiles copies it
    ''' into the helpers. HtmlShop_Page_Init uses OpenConn, conn and GetStrRandNum, and all of those
    ''' need the helpers in place.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Returns the same fixed string literal on every read. Being Shared, it needs no page instance
    ''' and none of the helpers, so it can be read before Page_Load.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0() As Object
        Get
            Return CStr("PgogIDwhLS0jIOWIm+W7uue8luWPt+e7hOeah+Wwj+mhtSAtLT4NCjxkaXYgY2xhc3M9ImJsb2NrMDA5Ij4NCiAgPHRhYmxlIGNlbGxzcGFjaW5nPSJ4c3R5bGU1MSIgY2VsbHBhZGRpbmc9IngtbSJzdHlsZTErMSIgYm9yZGVyPSJ4c3R5bGU0NCIgYm9yZGVyY29sb3I9IngtcyJzdHlsZTEiIHN0eWxlPSJwb3NpdGlvbiA6IHJlbGF0aXZlIDs7IHotaW5kZXggOiAtMSA7Ij4NCiAgICA8dHI+DQogICAgICA8dGQgY2xhc3M9ImJsb2NrVDAwOSB0aXRsZTE4IiBhbGlnbj0ieHN0eWxlNzkiPkNvdXBvbjwvdGQ+DQogICAgPC90cj4NCjxGT1JNIG1ldGhvZD1QT1NUIGFjdGlvbj1TeXN0ZW1fQ291cG9uLmFzcHg/YWN0aW9uPXNhdmUgbmFtZT1teWZvcm0gb25TdWJtaXQ9IiIgc3R5bGU9InBvc2l0aW9uIDogYWJzb2x1dGUgOzsgbGVmdCA6IDAgO3RvcCA6IDAgO3otaW5kZXggOiAwIDsiPg0KPGRpdiBzdHlsZT0icG9zaXRpb24gOiByZWxhdGl2ZSA7IHRvcCA6IDFweDt6LWluZGV4IDogMTUzNFwwOyI+DQogIDx0YWJsZSB3aWR0aD0ieHN0eWxlNjciPg0KICAgICAgPC9URkFtZTwNCiAgPC90YWJsZT4NCjwvZGl2PjwvRk9STT4NCjwvZGl2PjxjZW50ZXI+PC9jZW50ZXI+DQo8IS0tIOWIm+W7uue8luWPt+e7hOeah+Wwj+mhtSBFTkQgLS0+DQoNCg==")
        End Get
    End Property

    ''' <summary>
    ''' Like QShopWebCode0, this is a constant string behind a Shared read-only property, so it is
    ''' the same for every request and thread.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1() As Object
        Get
            Return CStr("PHRhYmxlIHdpZHRoPSJ4c3R5bGU1MyIgY2VsbHBhZGRpbmc9IngtbSJzdHlsZTErMSIgY2VsbHNwYWNpbmc9IngtcyJzdHlsZTEiIGJvcmRlcj0iMCI+DQogICAgPHRyPg0KICAgICAgPHRkPiZuYnNwOzwvdGQ+DQogICAgPC90cj4NCiAgPC90YWJsZT4NCjxkaXYgY2xhc3M9ImJsb2NrMDA5Ij4NCiAgPHRhYmxlIGNlbGxwYWRkaW5nPSJ4LW0ic3R5bGUxKzEiIGNlbGxzcGFjaW5nPSJ4LXMic3R5bGUxIiBib3JkZXI9Inhzb3BCb3JkZXIxIiBib3JkZXJjb2xvcmxpZ2h0PSJ4LXMiIGJvcmRlcmNvbG9yPSJ4LXNsIiB3aWR0aD0ieHN0eWxlMzgiPg0KICAgIDx0aGVhZD4NCiAgICAgIDx0cj4NCiAgICAgICAgPHRkIGNsYXNzPSJoZWFkZXI0IiBhbGlnbj0ieHN0eWxlNTQiPumAieaLqTwvdGQ+DQogICAgICAgIDx0ZCBjbGFzcz0iaGVhZGVyNCIgYWxpZ249InhzdHlsZTU0Ij7njqnmnaXmsLTnvJbnoIE8L3RkPg0KICAgICAgICA8dGQgY2xhc3M9ImhlYWRlcjQiIGFsaWduPSJ4c3R5bGU1NCI+6KOF5Y+35py65LuL57uNPC90ZD4NCiAgICAgICAgPHRkIGNsYXNzPSJoZWFkZXI0IiBhbGlnbj0ieHN0eWxlNTQiPueOqeadpeS7t+agvDwvdGQ+DQogICAgICAgIDx0ZCBjbGFzcz0iaGVhZGVyNCIgYWxpZ249InhzdHlsZTU0Ij5WSVAg6YW35Yip546HKOaKmOaOiynkhYPogoDku7ffgbU8L3RkPg0KICAgICAgICA8dGQgY2xhc3M9ImhlYWRlcjQiIGFsaWduPSJ4c3R5bGU1NCI+5L2/55So5oOF5Ya1PC90ZD4NCiAgICAgICAgPHRkIGNsYXNzPSJoZWFkZXI0IiBhbGlnbj0ieHN0eWxlNTQiPuaViOacn+aXtumXtOKJpTwvdGQ+DQogICAgICAgIDx0ZCBjbGFzcz0iaGVhZGVyNCIgYWxpZ249InhzdHlsZTU0Ij5LPC90ZD4NCiAgICAgIDwvdHI+DQogICAgPC90aGVhZD4NCg==")
        End Get
    End Property

    ''' <summary>
    ''' Every property from here to DEF_tempCookies is a pass-through. Get reads, and Set writes,
    ''' the same-named member on ASPX_System_Conn or on an object reached through it. A value set
    ''' here is therefore what the helper itself sees, and the page caches nothing. CObj on an
    ''' Object is an identity conversion and changes nothing at run time.
    ''' </summary>
    Public Property conn() As Object
        Get
            ' Reads the helper's member on each access, so each MySqlCommand in HtmlShop_Page_Init
            ' is built on whatever conn the helper holds at that moment.
            Return CObj(ASPX_System_Conn.conn)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.conn = CObj(Value)
        End Set
    End Property

    Public Property connstr() As Object
        Get
            Return CObj(ASPX_System_Conn.connstr)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.connstr = CObj(Value)
        End Set
    End Property

    Public Property db() As Object
        Get
            Return CObj(ASPX_System_Conn.db)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.db = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' rs, rs1 and rs2 are three separate slots on the helper, and writing one leaves the other two
    ''' as they were.
    ''' </summary>
    Public Property rs() As Object
        Get
            Return CObj(ASPX_System_Conn.rs)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs = CObj(Value)
        End Set
    End Property

    Public Property rs1() As Object
        Get
            Return CObj(ASPX_System_Conn.rs1)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs1 = CObj(Value)
        End Set
    End Property

    Public Property rs2() As Object
        Get
            Return CObj(ASPX_System_Conn.rs2)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.rs2 = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init does not use this shared sql slot. It passes its own INSERT text directly
    ''' to each command it builds.
    ''' </summary>
    Public Property sql() As Object
        Get
            Return CObj(ASPX_System_Conn.sql)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.sql = CObj(Value)
        End Set
    End Property

    Public Property g_Key() As Object
        Get
            Return CObj(ASPX_System_Conn.g_Key)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.g_Key = CObj(Value)
        End Set
    End Property
    Public Property ProPrice() As Object
        Get
            Return CObj(ASPX_System_Conn.ProPrice)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ProPrice = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' From here the chain goes two levels deeper, through ASPX_System_Function to
    ''' ASPX_System_Const. Each read or write therefore needs both of those, as well as
    ''' ASPX_System_Conn, to be non-Nothing.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = CObj(Value)
        End Set
    End Property

    Public Property DEF_FSOname() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = CObj(Value)
        End Set
    End Property

    Public Property DEF_SQLserver() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = CObj(Value)
        End Set
    End Property

    Public Property DEF_SQLdatabase() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = CObj(Value)
        End Set
    End Property

    Public Property DEF_SQLusername() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = CObj(Value)
        End Set
    End Property

    Public Property DEF_SQLpassword() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = CObj(Value)
        End Set
    End Property

    Public Property DEF_ShopDatabase() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = CObj(Value)
        End Set
    End Property

    Public Property DEF_QShopWebKey() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = CObj(Value)
        End Set
    End Property

    Public Property DEF_KeyID() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = CObj(Value)
        End Set
    End Property

    Public Property EnableSiteManageCode() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = CObj(Value)
        End Set
    End Property

    Public Property SiteManageCode() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = CObj(Value)
        End Set
    End Property

    Public Property weburl() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = CObj(Value)
        End Set
    End Property

    Public Property HomePage() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = CObj(Value)
        End Set
    End Property

    Public Property HTMLname() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = CObj(Value)
        End Set
    End Property

    Public Property TemplateON() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' GradeName, PriceName and Magazine leave out the CObj wrap their neighbours use. Because the
    ''' property and Value are both Object, CObj would be an identity conversion, so these behave
    ''' exactly like the others.
    ''' </summary>
    Public Property GradeName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = Value
        End Set
    End Property

    Public Property PriceName() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = Value
        End Set
    End Property
    Public Property Magazine() As Object
        Get
            Return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = Value
        End Set
    End Property
    Public Property Discount0() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = CObj(Value)
        End Set
    End Property
    Public Property PriceNo0() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = CObj(Value)
        End Set
    End Property
    Public Property PriceShow0() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = CObj(Value)
        End Set
    End Property
    Public Property SP() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = CObj(Value)
        End Set
    End Property

    Public Property epaymin() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = CObj(Value)
        End Set
    End Property

    Public Property DepositOutMin() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = CObj(Value)
        End Set
    End Property

    Public Property epay_key() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = CObj(Value)
        End Set
    End Property
    Public Property epay_v_mid() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = CObj(Value)
        End Set
    End Property

    Public Property alipay_key() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = CObj(Value)
        End Set
    End Property

    Public Property alipay_email() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = CObj(Value)
        End Set
    End Property

    Public Property alipay_yck() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = CObj(Value)
        End Set
    End Property

    Public Property alipay_partner() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = CObj(Value)
        End Set
    End Property




    Public Property HDFKcity() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = CObj(Value)
        End Set
    End Property

    Public Property HDFKcityAll() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = CObj(Value)
        End Set
    End Property

    Public Property lookpage() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = CObj(Value)
        End Set
    End Property

    Public Property looknewspage() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = CObj(Value)
        End Set
    End Property

    Public Property PnoNews() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = CObj(Value)
        End Set
    End Property

    Public Property ClassSeoFolder() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = CObj(Value)
        End Set
    End Property

    Public Property ProductFolder() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = CObj(Value)
        End Set
    End Property

    Public Property NewFolder() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = CObj(Value)
        End Set
    End Property

    Public Property OtherHtmlName() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = CObj(Value)
        End Set
    End Property

    Public Property NewProHtmlName() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = CObj(Value)
        End Set
    End Property

    Public Property ClassSeoISPY() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = CObj(Value)
        End Set
    End Property

    Public Property ClassSeoOK() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = CObj(Value)
        End Set
    End Property

    Public Property LookPic() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = CObj(Value)
        End Set
    End Property

    Public Property LookPicture() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = CObj(Value)
        End Set
    End Property

    Public Property OtherPicw() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = CObj(Value)
        End Set
    End Property

    Public Property OtherPich() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' The cookie and session settings from here to DEF_tempCookies go through
    ''' ASPX_System_SetCookies instead of the Const object. They need that member of the helper to
    ''' be set, not ASPX_System_Function.
    ''' </summary>
    Public Property MyHost() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.MyHost)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = CObj(Value)
        End Set
    End Property

    Public Property DEF_shopCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = CObj(Value)
        End Set
    End Property

    Public Property DEF_CartCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = CObj(Value)
        End Set
    End Property

    Public Property DEF_shopsession() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = CObj(Value)
        End Set
    End Property

    Public Property DEF_CommendCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = CObj(Value)
        End Set
    End Property


    Public Property DEF_HitCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = CObj(Value)
        End Set
    End Property

    Public Property DEF_POPerCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = CObj(Value)
        End Set
    End Property

    Public Property DEF_BrowseCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = CObj(Value)
        End Set
    End Property

    Public Property servName() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.servName)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = CObj(Value)
        End Set
    End Property

    Public Property Csbefore() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.Csbefore)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = CObj(Value)
        End Set
    End Property

    Public Property DEF_AdminCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = CObj(Value)
        End Set
    End Property

    Public Property DEF_Adminsession() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = CObj(Value)
        End Set
    End Property

    Public Property DEF_Adminrank() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = CObj(Value)
        End Set
    End Property

    Public Property DEF_tempCookies() As Object
        Get
            Return CObj(ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies)
        End Get
        Set(ByVal Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = CObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' HtmlShop_Page_Init calls this once, before building any command on conn. It calls CloseConn
    ''' after the last insert.
    ''' </summary>
    Public Sub OpenConn()
        ASPX_System_Conn.OpenConn()
    End Sub

    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub

    ''' <summary>
    ''' Each function from here on returns the helper's result, boxed to Object, and passes every
    ''' argument ByRef. Where the callee's parameter is also ByRef, any change it makes to an
    ''' argument lands in the caller's variable.
    ''' </summary>
    Public Function CheckSytavexHtmlShop() As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop())
    End Function

    Public Function Checkfile(ByRef Filepath As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath))
    End Function

    Public Function ReadText(ByRef Fileurl As Object, ByRef Charset As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset))
    End Function

    Public Function getEnglish(ByRef HtmlShop_Str As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str))
    End Function

    Public Function pinyin(ByRef chinese As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.pinyin(chinese))
    End Function

    Public Function ReplaceConstChar(ByRef strChar As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar))
    End Function

    Public Function getFileContents(ByRef strIncludeFile As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile))
    End Function

    Public Function setFileContents(ByRef strIncludeFile As Object, ByRef text As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text))
    End Function

    Public Function opFileExist(ByRef strFilePathName As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName))
    End Function

    Public Function opPathExist(ByRef strFilePath As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath))
    End Function

    Public Function CreateTxtFile(ByRef strFilePathName As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName))
    End Function

    Public Function CreateDIR(ByRef LocalPath As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath))
    End Function

    Public Function getHTTPPage(ByRef Path As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path))
    End Function

    Public Function GetBody(ByRef url As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.GetBody(url))
    End Function

    Public Function BytesToBstr(ByRef body As Object, ByRef Cset As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset))
    End Function

    Public Function URLtoHTML(ByRef strPageURL As Object, ByRef strTargetPathFile As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile))
    End Function

    ''' <summary>
    ''' ShowPageNav and ShowPageNav1 take their counts in different orders. This one takes pages,
    ''' page, pno and total; ShowPageNav1 takes total, per-page and current. Because every parameter
    ''' is Object, passing values in the wrong order compiles without complaint.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages As Object, ByRef page As Object, ByRef pno As Object, ByRef total As Object, ByRef strlink As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink))
    End Function

    Public Function ShowPageNav1(ByRef intTotalNum As Object, ByRef intPerPageNum As Object, ByRef intCurrentPage As Object, ByRef strLink As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink))
    End Function

    Public Function SelectProClass(ByRef strSname As Object, ByRef intSelectedID As Object, ByRef strDispID0 As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0))
    End Function

    Public Function BatchSelectProClass(ByRef strSname As Object, ByRef intSelectedID As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID))
    End Function

    Public Function UpdateClassProNum() As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum())
    End Function

    Public Function ShowActionMsg(ByRef strMsgTitle As Object, ByRef strMsg As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg))
    End Function

    '自动确认收货
    Public Function AutoConfirm(ByRef intDays As Object) As Object
        ' intDays goes straight through with no range check here, so zero or negative values reach
        ' the helper unchanged.
        Return CObj(ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays))
    End Function

    '分页控制
    Public Function ShowPage(ByRef sfilename As Object, ByRef totalnumber As Object, ByRef MaxPerPage As Object, ByRef ShowTotal As Object, ByRef ShowAllPages As Object, ByRef strUnit As Object) As Object
        ' All six arguments pass through unchecked. For example, a MaxPerPage of 0 reaches the
        ' helper as is.
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit))
    End Function

    Public Function JoinChar(ByRef strUrl As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl))
    End Function

    Public Function Savefile(ByRef File_Body As Object, ByRef File_Name As Object, ByRef Cset As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset))
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this when the requested coupon count is below 1.
    ''' </summary>
    Public Function MessageError(ByRef ErrorContent As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent))
    End Function

    ''' <summary>
    ''' From SafeRequest to AbsoluteURL, each call goes one level further, to
    ''' ASPX_System_FunctionGlobal under ASPX_System_Function.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName As Object, ByRef ParaType As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType))
    End Function

    ''' <summary>
    ''' The coupon insert in HtmlShop_Page_Init does not go through FormatSQL, because its values
    ''' are sent as command parameters.
    ''' </summary>
    Public Function FormatSQL(ByRef strChar As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar))
    End Function

    Public Function disHTMLEncode2(ByRef fString As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString))
    End Function

    Public Function HTMLEncode2(ByRef fString As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString))
    End Function

    Public Function dvHTMLEncode(ByRef fString As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString))
    End Function

    Public Function strGetTime(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate))
    End Function

    Public Function strGetDate(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate))
    End Function

    Public Function GetDateNum(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate))
    End Function

    Public Function strGetTimeM(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate))
    End Function

    Public Function strGetYM(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate))
    End Function

    Public Function strGetTimeHN(ByRef dDate As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate))
    End Function

    Public Function strGetTimeDHMS(ByRef intTimeS As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS))
    End Function

    Public Function GetRandNum(ByRef intNum As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum))
    End Function

    ''' <summary>
    ''' HtmlShop_Page_Init calls this with 12 and the requested count, then splits the result on
    ''' commas. The result has to stay a comma-separated string for that loop to insert one row per
    ''' piece.
    ''' </summary>
    Public Function GetStrRandNum(ByRef intTotal As Object, ByRef intNum As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum))
    End Function

    Public Function CreateSerial() As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial())
    End Function
    ''' <summary>
    ''' EnSunCode and DeSytavexKeyCode are forwarded side by side. Neither one checks the other's
    ''' input or output here.
    ''' </summary>
    Public Function EnSunCode(ByRef strCryptThis As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis))
    End Function
    Public Function DeSytavexKeyCode(ByRef strEncrypted As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted))
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str As Object, ByRef strlen As Object, ByRef strend As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend))
    End Function

    Public Function GetTabField(ByRef TabName As Object, ByRef StrLimit As Object, ByRef FieldName As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName))
    End Function

    Public Function GetAllSortID(ByRef intClassID As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID))
    End Function

    Public Function ReplaceGLable(ByRef strCode As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode))
    End Function

    Public Function GetGlobalSub(ByRef intNum As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum))
    End Function
    Public Function GetRealURL(ByRef strURL As Object, ByRef strWebPath As Object, ByRef intID As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID))
    End Function

    Public Function SeoGetRealURL(ByRef strURL As Object, ByRef strWebPath As Object, ByRef intID As Object, ByRef ClassSeo As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo))
    End Function

    Public Function AbsoluteURL(ByRef strURL As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL))
    End Function
    

    Public Function GetStr1D(ByRef strGX As Object, ByRef str1D As Object, ByRef intX As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX))
    End Function
    
    Public Function GetStr2D(ByRef strGX As Object, ByRef strGY As Object, ByRef str2D As Object, ByRef intX As Object, ByRef intY As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY))
    End Function

    ''' <summary>
    ''' Unlike its neighbours, this one is routed to ASPX_System_FunctionSystem.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid As Object, ByRef intNum As Object) As Object
        Return CObj(ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum))
    End Function

    Public Function ReplaceBadChar(ByRef strChar As Object) As Object
        ' This is the only member routed to ASPX_System_CheckAdmin rather than ASPX_System_Conn,
        ' so that helper must be initialised as well.
        Return CObj(ASPX_System_CheckAdmin.ReplaceBadChar(strChar))
    End Function


    ''' <summary>
    ''' Makes coupons: num of them, each with a random number, of type c_type (0 takes c_price off, 1
    ''' takes c_discount percent), usable until c_date (no end where it is empty).
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' cmd is untyped, so it is an Object. Its constructor overload, Parameters.AddWithValue
        ' and ExecuteNonQuery are resolved at run time, and a misspelt member fails only when that
        ' line executes.
        Dim cmd
        ' Request.Form returns Nothing for a missing field. In a late-bound comparison with
        ' "save", Nothing counts as an empty string, so a plain GET skips the insert branch and
        ' falls through to the form.
        saveaction = Request.Form("saveaction")
        If saveaction = "save" Then
            ' Val reads the leading number and stops at the first character it cannot use. "10"
            ' gives 10, "12abc" gives 12, "2.5" gives 2.5, and "" or "abc" give 0. Each numeric
            ' field therefore becomes a Double, and bad input becomes 0 instead of raising an
            ' error. c_type is not limited to the form's 0 and 1; any posted number is stored.
            num = Val(Request.Form("num")) : c_type = Val(Request.Form("c_type")) : c_price = Val(Request.Form("c_price")) : c_discount = Val(Request.Form("c_discount")) : c_date = Trim(Request.Form("c_date"))
            ' Catches both a missing count and a non-numeric one, since either reaches here as 0
            ' from Val. The message asks for the quantity to be filled in.
            If num < 1 Then MessageError("请填写生成数量。")
            ' Decides between a real expiry and none. "2030-12-31" becomes that Date, while a
            ' blank field or text that does not parse as a date becomes DBNull.Value and is stored
            ' as NULL. IsDate and CDate parse using the server's current culture.
            If IsDate(c_date) Then c_date = CDate(c_date) Else c_date = DBNull.Value
            ' The connection is opened once before the loop, and every insert below is built on
            ' the same conn.
            OpenConn()
            ' Each comma-separated piece becomes one coupon code and one row. Split on an empty
            ' string still yields a single empty element, so in that case the loop runs once with
            ' an empty code.
            For Each coupon_i In Split(GetStrRandNum(12, num), ",")
                ' Builds a new command for each code over the shared conn. The values are sent as
                ' parameters instead of being spliced into the SQL text. The column list covers
                ' only these five fields.
                cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Coupon (c_no, c_type, c_price, c_discount, c_date) VALUES (@no, @type, @price, @discount, @date)", conn)
                cmd.Parameters.AddWithValue("@no", coupon_i)
                cmd.Parameters.AddWithValue("@type", c_type)
                cmd.Parameters.AddWithValue("@price", c_price)
                cmd.Parameters.AddWithValue("@discount", c_discount)
                ' c_date holds either a Date or DBNull.Value from the IsDate step, so this
                ' parameter carries either a date or NULL.
                cmd.Parameters.AddWithValue("@date", c_date)
                ' Each row is its own statement, with no transaction around the loop. If one
                ' insert throws, the rows already written stay in the table and the rest are not
                ' attempted.
                cmd.ExecuteNonQuery()
            Next
            ' Closes the connection only after every code has been inserted. The redirect then
            ' sends the browser to the list with a GET, so refreshing that page does not post the
            ' form again.
            CloseConn()
            ' Response.Redirect with one argument ends the response, so after a save the form
            ' below is not written.
            Response.Redirect("CouponList.Aspx")
        End If
        ' Reached on a GET, or when saveaction is anything other than "save". The hidden
        ' saveaction field is what sends a submit into the insert branch. The input names num,
        ' c_type, c_price, c_discount and c_date must match the Request.Form keys read above. The
        ' defaults are 10 codes, type 0, a price cut of 0 and a discount of 100, which by the
        ' form's own note means paying the full 100%.
        Response.Write("<html><head><meta charset=""utf-8""><title>生成优惠券</title></head><body><h3>生成优惠券</h3><form method=""post"" action=""_System_Coupon.aspx""><input type=""hidden"" name=""saveaction"" value=""save"">" & _
            "<p>数量 <input name=""num"" size=""4"" value=""10""></p><p>类型 <select name=""c_type""><option value=""0"">减价</option><option value=""1"">折扣</option></select></p>" & _
            "<p>减价金额 <input name=""c_price"" size=""6"" value=""0""> 折扣 <input name=""c_discount"" size=""4"" value=""100"">%（95 为付 95%）</p>" & _
            "<p>有效期至 <input name=""c_date"" size=""10""> （如 2030-12-31，不填为不限）</p><p><input type=""submit"" value=""生成""></p></form></body></html>")
    End Sub

End Class
