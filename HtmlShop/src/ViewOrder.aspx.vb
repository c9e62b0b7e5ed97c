Partial Public Class _System_ViewOrder
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Partial page class for viewing an order. The fields hold per-request order state, and the
    ''' members in the region forward to the include objects so the page can use them as its own.
    ''' </summary>
    Public HtmlShop_Host_Class_Object as Object
    Public dan As Object
    ''' <summary>
    ''' Unit price of the current goods row, read from the YourPrice column. It is multiplied by
    ''' ProNum for the row subtotal and printed with two decimals after SP.
    ''' </summary>
    Public YourPrice As Object
    ''' <summary>
    ''' Subtotal of one goods row, YourPrice times ProNum, overwritten on each pass of the goods
    ''' loop; after the loop it keeps only the last row's value. It is printed per row but never
    ''' added into a total, since the page's goods amount is read from SumPay.
    ''' </summary>
    Public sum1 As Object
    ''' <summary>
    ''' Running sum of Score times ProNum over the goods rows whose ProDrawBack is 0. It is reset to
    ''' 0 before the loop and then written into the Award form twice, as visible text and as the
    ''' hidden addscore value, so the figure the admin sees is the figure that is posted.
    ''' </summary>
    Public sums1 As Object
    Public sump1 As Object
    Public PriceScore As Object
    ''' <summary>
    ''' Copied from the order row and printed with Server.HtmlEncode in the totals paragraph, after
    ''' the payment label.
    ''' </summary>
    Public DPway As Object
    ''' <summary>
    ''' Starts blank and takes the DeliveryName of the HtmlShop_Delivery row whose deliveryid equals
    ''' the order's dway; when no row matches, the method name prints blank.
    ''' </summary>
    Public Dnet As Object
    Public PayAll As Object
    ''' <summary>
    ''' Quantity of the current goods row. It scales both the price subtotal and the points added to
    ''' sums1.
    ''' </summary>
    Public ProNum As Object
    Public ProSecret As Object
    ''' <summary>
    ''' The order's state column. The header uses it as an index into a seven-label list, and the
    ''' status dropdown compares it against 0 to 4 to mark the selected option.
    ''' </summary>
    Public state As Object
    Public message As Object
    ''' <summary>
    ''' The order's stored goods amount, shown as it stands in the totals line rather than summed
    ''' from the goods rows.
    ''' </summary>
    Public SumPay As Object
    ''' <summary>
    ''' Taken from the loaded order row, not from the request. It drives the deposit lookup and is
    ''' shown HTML-encoded in the header.
    ''' </summary>
    Public username As Object
    Public kind As Object
    Public ProNeedInfo As Object
    Public ProAddInfo As Object
    Public tempNeed As Object
    Public tempAdd As Object
    Public addbody As Object
    Public addprice As Object
    ''' <summary>
    ''' Stored adjustment amount of the order. It is shown in the totals line and prefilled
    ''' unencoded into the Adjust form's input.
    ''' </summary>
    Public adjust As Object
    ''' <summary>
    ''' Admin note from the order row. It is printed through dvHTMLEncode in the notes paragraph and
    ''' through Server.HtmlEncode inside the AdminSay input's value attribute.
    ''' </summary>
    Public adminsay As Object
    Public actiondate As Object
    ''' <summary>
    ''' Per goods row: the value 1 prints as sent, and any other value prints as not sent.
    ''' </summary>
    Public ProSendType As Object
    ''' <summary>
    ''' The value 1 marks a returned goods row, which gets a label instead of a checkbox. Points are
    ''' added only when the value is 0, so a value other than 0 or 1 would get a checkbox and still
    ''' add no points.
    ''' </summary>
    Public ProDrawBack As Object
    Public CardPWD As Object
    Public aCard As Object
    Public bCard As Object
    Public CardStr As Object
    ''' <summary>
    ''' Filled from the order's OrderLog column and printed through dvHTMLEncode under the log
    ''' heading.
    ''' </summary>
    Public OrderLog As Object
    Public ScorePrice As Object
    Public PointPrice As Object
    ''' <summary>
    ''' MainColor(10) declares an upper bound of 10, so it has 11 slots indexed 0 to 10. IconPro(2)
    ''' gives 3 slots and IconSend(1) gives 2.
    ''' </summary>
    Public MainColor(10) As Object
    Public IconPro(2) As Object
    Public IconSend(1) As Object
    ''' <summary>
    ''' Receives the Deposit field of the order's member from HtmlShop_User via GetTabField and is
    ''' printed right after SP in the header.
    ''' </summary>
    Public df As Object
    ''' <summary>
    ''' Typed Object, so the status loop that uses it as its counter, and the i = state test inside
    ''' that loop, are resolved with late binding at run time. As a page field it keeps its final
    ''' value, 5, after the loop ends.
    ''' </summary>
    Public i As Object
    ''' <summary>
    ''' Copied from the order's RealPay column and shown as the paid amount; the page prints it next
    ''' to PayAll without comparing the two.
    ''' </summary>
    Public RealPay As Object
    Public SytavexShopXML As Object
    Public AdminUserName As Object
    Public AdminLoginCount As Object
    Public AdminUserFlag As Object
    Public AdminLoginCode As Object

    ''' <summary>
    ''' Builds the two include objects, Conn first and then CheckAdmin. Nothing checks whether they
    ''' already exist, so a second call creates fresh objects and drops the earlier references
    ''' without calling their HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        
        ' Conn is created first because nearly every forwarding member reads through it; only
        ' ReplaceBadChar goes through CheckAdmin.
        ASPX_System_Conn = New _System_Conn
        ' Each include gets the host before its own init runs, so that init can already reach back
        ' into this page.
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        
        
        ' Same order as for Conn: host first, then init.
        ASPX_System_CheckAdmin = New _System_CheckAdmin
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        
        
    End Sub
    ''' <summary>
    ''' Releases the includes in the order they were created. Calling this before
    ''' HtmlShop_InitIncludeFiles, or twice, throws NullReferenceException because the fields are
    ''' then Nothing.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        
        ' Each include runs its own unload while the page still references it, and only then is
        ' the field cleared.
        ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = nothing
        
        
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = nothing
        
    End Sub
    ''' <summary>
    ''' Runs on the page's Load event. The order is fixed: set the host, create the includes, then
    ''' render. HtmlShop_UnloadIncludeFiles is not called here, so the include objects stay
    ''' referenced by the page fields after rendering.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Dim Instance_Position As Integer = 0
    
    		' The host must be set before HtmlShop_InitIncludeFiles, because that method copies
    		' HtmlShop_Host_Class_Object into each include; reversing the two lines would hand
    		' them Nothing.
    		HtmlShop_Host_Class_Object = Me
    	' The include objects come into being here. Every forwarding property and function below
    	' throws NullReferenceException if it is used before this line, so HtmlShop_Page_Init must
    	' stay after it.
    	HtmlShop_InitIncludeFiles()
    ' Renders the whole order page through Response.Write, opening and closing the database
    ' connection itself along the way.
    HtmlShop_Page_Init()
    	
    End Sub

    ''' <summary>
    ''' Shared and ReadOnly with a fixed return value. It does not touch ASPX_System_Conn, so it can
    ''' be read without a page instance and before the includes exist.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode0 As Object
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as QShopWebCode0: shared, read-only and independent of the include objects.
    ''' </summary>
    Public Shared ReadOnly Property QShopWebCode1 As Object
        Get
            Return ""
        End Get
    End Property

#Region " Shared include "


    
    ''' <summary>
    ''' Owns the connection, recordsets, SQL text, settings and cookie names that the properties
    ''' below expose. It is Nothing until HtmlShop_InitIncludeFiles runs and again after
    ''' HtmlShop_UnloadIncludeFiles.
    ''' </summary>
    Public ASPX_System_Conn as _System_Conn
    
    ''' <summary>
    ''' Only ReplaceBadChar is forwarded here; the field has the same lifetime as ASPX_System_Conn.
    ''' </summary>
    Public ASPX_System_CheckAdmin as _System_CheckAdmin
    
    ''' <summary>
    ''' These properties store nothing in the page. A set writes into ASPX_System_Conn, so any other
    ''' code holding that same object sees the new value.
    ''' </summary>
    Public Property conn As Object
        Get
            ' HtmlShop_Page_Init passes this getter's value to the MySqlCommand constructor, so
            ' after OpenConn the object held by Conn is the connection those commands run on.
            ' Because it is typed Object, a mismatch only shows at run time.
            return ASPX_System_Conn.conn
        End Get
        Set(Value As Object)
            ASPX_System_Conn.conn = Value
        End Set
    End Property
    
    Public Property connstr As Object
        Get
            return ASPX_System_Conn.connstr
        End Get
        Set(Value As Object)
            ASPX_System_Conn.connstr = Value
        End Set
    End Property
    
    Public Property db As Object
        Get
            return ASPX_System_Conn.db
        End Get
        Set(Value As Object)
            ASPX_System_Conn.db = Value
        End Set
    End Property
    
    ''' <summary>
    ''' rs, rs1 and rs2 are the Conn object's recordsets, not page copies; assigning one here
    ''' replaces the one Conn holds.
    ''' </summary>
    Public Property rs As Object
        Get
            ' HtmlShop_Page_Init stores a new DataTable through the setter and then calls rs.Load
            ' through this getter, so Load fills the table just placed in Conn. Anything reading
            ' Conn's rs afterwards sees the loaded order rows.
            return ASPX_System_Conn.rs
        End Get
        Set(Value As Object)
            ASPX_System_Conn.rs = Value
        End Set
    End Property
    
    Public Property rs1 As Object
        Get
            ' rs1 receives the goods table through the same set-then-Load pattern as rs. This page
            ' does not touch rs2.
            return ASPX_System_Conn.rs1
        End Get
        Set(Value As Object)
            ASPX_System_Conn.rs1 = Value
        End Set
    End Property
    
    Public Property rs2 As Object
        Get
            return ASPX_System_Conn.rs2
        End Get
        Set(Value As Object)
            ASPX_System_Conn.rs2 = Value
        End Set
    End Property
    
    ''' <summary>
    ''' sql lives on Conn as well, so text written here is what any Conn code reading sql will see.
    ''' </summary>
    Public Property sql As Object
        Get
            ' HtmlShop_Page_Init writes its command text inline and never assigns sql, so whatever
            ' Conn last stored there is left unchanged by this page.
            return ASPX_System_Conn.sql
        End Get
        Set(Value As Object)
            ASPX_System_Conn.sql = Value
        End Set
    End Property
    
    Public Property g_Key As Object
        Get
            return ASPX_System_Conn.g_Key
        End Get
        Set(Value As Object)
            ASPX_System_Conn.g_Key = Value
        End Set
    End Property
    
    Public Property ProPrice As Object
        Get
            return ASPX_System_Conn.ProPrice
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ProPrice = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Settings are reached through Conn, its ASPX_System_Function and that object's
    ''' ASPX_System_Const. If either inner object is Nothing, the access throws
    ''' NullReferenceException.
    ''' </summary>
    Public Property IsSqlDataBase As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = Value
        End Set
    End Property
    
    Public Property DEF_FSOname As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    
    Public Property DEF_SQLserver As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = Value
        End Set
    End Property
    
    Public Property DEF_SQLdatabase As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = Value
        End Set
    End Property
    
    Public Property DEF_SQLusername As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = Value
        End Set
    End Property
    
    Public Property DEF_SQLpassword As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = Value
        End Set
    End Property
    
    Public Property DEF_ShopDatabase As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = Value
        End Set
    End Property
    
    Public Property DEF_QShopWebKey As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_QShopWebKey = Value
        End Set
    End Property
    
    Public Property DEF_KeyID As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DEF_KeyID = Value
        End Set
    End Property
    
    Public Property EnableSiteManageCode As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.EnableSiteManageCode = Value
        End Set
    End Property
    
    Public Property SiteManageCode As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SiteManageCode = Value
        End Set
    End Property
    
    Public Property weburl As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.weburl = Value
        End Set
    End Property
    
    Public Property HomePage As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HomePage = Value
        End Set
    End Property
    
    Public Property HTMLname As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HTMLname = Value
        End Set
    End Property
    
    Public Property TemplateON As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.TemplateON = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The setter casts to Object(), so anything that is not a reference-type array or Nothing
    ''' throws InvalidCastException. For example, a String() passes through array covariance, but an
    ''' Integer() fails.
    ''' </summary>
    Public Property GradeName As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.GradeName = CType(Value, Object())
        End Set
    End Property
    
    ''' <summary>
    ''' Same cast rule as GradeName: only Nothing or a reference-type array is accepted.
    ''' </summary>
    Public Property PriceName As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceName = CType(Value, Object())
        End Set
    End Property
    
    ''' <summary>
    ''' Same cast rule as GradeName: only Nothing or a reference-type array is accepted.
    ''' </summary>
    Public Property Magazine As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Magazine = CType(Value, Object())
        End Set
    End Property
    
    Public Property Discount0 As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.Discount0 = Value
        End Set
    End Property
    
    Public Property PriceNo0 As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceNo0 = Value
        End Set
    End Property
    
    Public Property PriceShow0 As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PriceShow0 = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Every amount on this page is written as SP followed by the number: the deposit, unit prices,
    ''' subtotals, totals and delivery fees. Its getter goes through the constants object like the
    ''' settings above it.
    ''' </summary>
    Public Property SP As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.SP = Value
        End Set
    End Property
    
    Public Property epaymin As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epaymin = Value
        End Set
    End Property
    
    Public Property DepositOutMin As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.DepositOutMin = Value
        End Set
    End Property
    
    Public Property epay_key As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_key = Value
        End Set
    End Property
    
    Public Property epay_v_mid As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.epay_v_mid = Value
        End Set
    End Property
    
    Public Property alipay_key As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_key = Value
        End Set
    End Property
    
    Public Property alipay_email As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_email = Value
        End Set
    End Property
    
    Public Property alipay_yck As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_yck = Value
        End Set
    End Property
    
    Public Property alipay_partner As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.alipay_partner = Value
        End Set
    End Property
    
    Public Property HDFKcity As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcity = Value
        End Set
    End Property
    
    Public Property HDFKcityAll As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.HDFKcityAll = Value
        End Set
    End Property
    
    Public Property lookpage As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.lookpage = Value
        End Set
    End Property
    
    Public Property looknewspage As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.looknewspage = Value
        End Set
    End Property
    
    Public Property PnoNews As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.PnoNews = Value
        End Set
    End Property
    
    Public Property ClassSeoFolder As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoFolder = Value
        End Set
    End Property
    
    Public Property ProductFolder As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ProductFolder = Value
        End Set
    End Property
    
    Public Property NewFolder As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewFolder = Value
        End Set
    End Property
    
    Public Property OtherHtmlName As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherHtmlName = Value
        End Set
    End Property
    
    Public Property NewProHtmlName As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.NewProHtmlName = Value
        End Set
    End Property
    
    Public Property ClassSeoISPY As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoISPY = Value
        End Set
    End Property
    
    Public Property ClassSeoOK As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.ClassSeoOK = Value
        End Set
    End Property
    
    Public Property LookPic As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPic = Value
        End Set
    End Property
    
    Public Property LookPicture As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.LookPicture = Value
        End Set
    End Property
    
    Public Property OtherPicw As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPicw = Value
        End Set
    End Property
    
    Public Property OtherPich As Object
        Get
            return ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_Function.ASPX_System_Const.OtherPich = Value
        End Set
    End Property
    
    ''' <summary>
    ''' The host and cookie names come from a separate ASPX_System_SetCookies object under Conn, not
    ''' from the constants object, so both inner objects must be set.
    ''' </summary>
    Public Property MyHost As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.MyHost
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.MyHost = Value
        End Set
    End Property
    
    Public Property DEF_shopCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopCookies = Value
        End Set
    End Property
    
    Public Property DEF_CartCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CartCookies = Value
        End Set
    End Property
    
    Public Property DEF_shopsession As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_shopsession = Value
        End Set
    End Property
    
    Public Property DEF_CommendCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_CommendCookies = Value
        End Set
    End Property
    
    Public Property DEF_HitCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_HitCookies = Value
        End Set
    End Property
    
    Public Property DEF_POPerCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_POPerCookies = Value
        End Set
    End Property
    
    Public Property DEF_BrowseCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_BrowseCookies = Value
        End Set
    End Property
    
    Public Property servName As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.servName
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.servName = Value
        End Set
    End Property
    
    Public Property Csbefore As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.Csbefore
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.Csbefore = Value
        End Set
    End Property
    
    Public Property DEF_AdminCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_AdminCookies = Value
        End Set
    End Property
    
    Public Property DEF_Adminsession As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminsession = Value
        End Set
    End Property
    
    Public Property DEF_Adminrank As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_Adminrank = Value
        End Set
    End Property
    
    Public Property DEF_tempCookies As Object
        Get
            return ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies
        End Get
        Set(Value As Object)
            ASPX_System_Conn.ASPX_System_SetCookies.DEF_tempCookies = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Forwarded to ASPX_System_Conn, the same object whose conn property is exposed above. Keep
    ''' OpenConn and CloseConn paired on the same include instance.
    ''' </summary>
    Public Sub OpenConn()
        ' HtmlShop_Page_Init calls this before its first command and calls CloseConn after its
        ' last read, both through the same Conn instance.
        ASPX_System_Conn.OpenConn()
    End Sub
    
    Public Sub CloseConn()
        ASPX_System_Conn.CloseConn()
    End Sub
    
    ''' <summary>
    ''' Members with no As clause return Object, and their untyped parameters are Object. Calls are
    ''' therefore late bound, and argument types are checked only at run time.
    ''' </summary>
    Public Function CheckSytavexHtmlShop()
        return ASPX_System_Conn.ASPX_System_Function.CheckSytavexHtmlShop()
    End Function
    
    ''' <summary>
    ''' Parameters are ByRef. When a caller passes a constant or an expression instead of a
    ''' variable, VB passes a temporary, so any change the helper makes to it is lost.
    ''' </summary>
    Public Function Checkfile(ByRef Filepath)
        return ASPX_System_Conn.ASPX_System_Function.Checkfile(Filepath)
    End Function
    
    Public Function ReadText(ByRef Fileurl, ByRef Charset)
        return ASPX_System_Conn.ASPX_System_Function.ReadText(Fileurl, Charset)
    End Function
    
    Public Function getEnglish(ByRef HtmlShop_Str)
        return ASPX_System_Conn.ASPX_System_Function.getEnglish(HtmlShop_Str)
    End Function
    
    Public Function pinyin(ByRef chinese)
        return ASPX_System_Conn.ASPX_System_Function.pinyin(chinese)
    End Function
    
    Public Function ReplaceConstChar(ByRef strChar)
        return ASPX_System_Conn.ASPX_System_Function.ReplaceConstChar(strChar)
    End Function
    
    Public Function getFileContents(ByRef strIncludeFile)
        return ASPX_System_Conn.ASPX_System_Function.getFileContents(strIncludeFile)
    End Function
    
    Public Function setFileContents(ByRef strIncludeFile, ByRef text)
        return ASPX_System_Conn.ASPX_System_Function.setFileContents(strIncludeFile, text)
    End Function
    
    Public Function opFileExist(ByRef strFilePathName)
        return ASPX_System_Conn.ASPX_System_Function.opFileExist(strFilePathName)
    End Function
    
    Public Function opPathExist(ByRef strFilePath)
        return ASPX_System_Conn.ASPX_System_Function.opPathExist(strFilePath)
    End Function
    
    Public Function CreateTxtFile(ByRef strFilePathName)
        return ASPX_System_Conn.ASPX_System_Function.CreateTxtFile(strFilePathName)
    End Function
    
    Public Function CreateDIR(ByRef LocalPath)
        return ASPX_System_Conn.ASPX_System_Function.CreateDIR(LocalPath)
    End Function
    
    Public Function getHTTPPage(ByRef Path)
        return ASPX_System_Conn.ASPX_System_Function.getHTTPPage(Path)
    End Function
    
    Public Function GetBody(ByRef url)
        return ASPX_System_Conn.ASPX_System_Function.GetBody(url)
    End Function
    
    Public Function BytesToBstr(ByRef body, ByRef Cset)
        return ASPX_System_Conn.ASPX_System_Function.BytesToBstr(body, Cset)
    End Function
    
    Public Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        return ASPX_System_Conn.ASPX_System_Function.URLtoHTML(strPageURL, strTargetPathFile)
    End Function
    
    ''' <summary>
    ''' Five ByRef arguments are passed straight through in the same order. Swapping page and pages,
    ''' or pno and total, at a call site is not caught because all are Object.
    ''' </summary>
    Public Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        return ASPX_System_Conn.ASPX_System_Function.ShowPageNav(pages, page, pno, total, strlink)
    End Function
    
    Public Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        return ASPX_System_Conn.ASPX_System_Function.ShowPageNav1(intTotalNum, intPerPageNum, intCurrentPage, strLink)
    End Function
    
    Public Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        return ASPX_System_Conn.ASPX_System_Function.SelectProClass(strSname, intSelectedID, strDispID0)
    End Function
    
    Public Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        return ASPX_System_Conn.ASPX_System_Function.BatchSelectProClass(strSname, intSelectedID)
    End Function
    
    Public Function UpdateClassProNum()
        return ASPX_System_Conn.ASPX_System_Function.UpdateClassProNum()
    End Function
    
    Public Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        return ASPX_System_Conn.ASPX_System_Function.ShowActionMsg(strMsgTitle, strMsg)
    End Function
    
    Public Function AutoConfirm(ByRef intDays)
        return ASPX_System_Conn.ASPX_System_Function.AutoConfirm(intDays)
    End Function
    
    Public Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        return ASPX_System_Conn.ASPX_System_Function.ShowPage(sfilename, totalnumber, MaxPerPage, ShowTotal, ShowAllPages, strUnit)
    End Function
    
    Public Function JoinChar(ByRef strUrl)
        return ASPX_System_Conn.ASPX_System_Function.JoinChar(strUrl)
    End Function
    
    Public Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        return ASPX_System_Conn.ASPX_System_Function.Savefile(File_Body, File_Name, Cset)
    End Function
    
    Public Function MessageError(ByRef ErrorContent)
        return ASPX_System_Conn.ASPX_System_Function.MessageError(ErrorContent)
    End Function
    
    ''' <summary>
    ''' SafeRequest, FormatSQL and the encode and date helpers live one level deeper, in
    ''' ASPX_System_FunctionGlobal, so that object must also be set on the Function object.
    ''' </summary>
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SafeRequest(ParaName, ParaType)
    End Function
    
    Public Function FormatSQL(ByRef strChar)
        ' HtmlShop_Page_Init passes the username through this before splicing it between single
        ' quotes in the WHERE text it hands to GetTabField.
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.FormatSQL(strChar)
    End Function
    
    Public Function disHTMLEncode2(ByRef fString)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.disHTMLEncode2(fString)
    End Function
    
    Public Function HTMLEncode2(ByRef fString)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.HTMLEncode2(fString)
    End Function
    
    Public Function dvHTMLEncode(ByRef fString)
        ' The page runs free-text order fields through dvHTMLEncode: buyer message, admin note,
        ' log, need and add info, and card secrets. Names, addresses and attribute values go
        ' through Server.HtmlEncode.
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.dvHTMLEncode(fString)
    End Function
    
    ''' <summary>
    ''' The date helpers take an Object. Whether a non-date value is converted or rejected is
    ''' decided inside ASPX_System_FunctionGlobal, not here.
    ''' </summary>
    Public Function strGetTime(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTime(dDate)
    End Function
    
    Public Function strGetDate(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetDate(dDate)
    End Function
    
    Public Function GetDateNum(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetDateNum(dDate)
    End Function
    
    Public Function strGetTimeM(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeM(dDate)
    End Function
    
    Public Function strGetYM(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetYM(dDate)
    End Function
    
    Public Function strGetTimeHN(ByRef dDate)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeHN(dDate)
    End Function
    
    Public Function strGetTimeDHMS(ByRef intTimeS)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.strGetTimeDHMS(intTimeS)
    End Function
    
    Public Function GetRandNum(ByRef intNum)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRandNum(intNum)
    End Function
    
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStrRandNum(intTotal, intNum)
    End Function
    
    Public Function CreateSerial()
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.CreateSerial()
    End Function
    
    Public Function EnSunCode(ByRef strCryptThis)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.EnSunCode(strCryptThis)
    End Function
    
    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.DeSytavexKeyCode(strEncrypted)
    End Function
    
    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.gotTopic(HtmlShop_Str, strlen, strend)
    End Function
    
    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        ' Receives a table name, a ready-built WHERE clause string and one field name.
        ' HtmlShop_Page_Init uses it to read one member's Deposit while the connection is still
        ' open.
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetTabField(TabName, StrLimit, FieldName)
    End Function
    
    Public Function GetAllSortID(ByRef intClassID)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetAllSortID(intClassID)
    End Function
    
    Public Function ReplaceGLable(ByRef strCode)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.ReplaceGLable(strCode)
    End Function
    
    Public Function GetGlobalSub(ByRef intNum)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetGlobalSub(intNum)
    End Function
    
    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetRealURL(strURL, strWebPath, intID)
    End Function
    
    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.SeoGetRealURL(strURL, strWebPath, intID, ClassSeo)
    End Function
    
    Public Function AbsoluteURL(ByRef strURL)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.AbsoluteURL(strURL)
    End Function
    
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr1D(strGX, str1D, intX)
    End Function
    
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionGlobal.GetStr2D(strGX, strGY, str2D, intX, intY)
    End Function
    
    ''' <summary>
    ''' GetAuctionRec is the only helper routed through ASPX_System_FunctionSystem rather than
    ''' FunctionGlobal.
    ''' </summary>
    Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
        return ASPX_System_Conn.ASPX_System_Function.ASPX_System_FunctionSystem.GetAuctionRec(intAid, intNum)
    End Function
    
    ''' <summary>
    ''' This goes to CheckAdmin, not Conn. It therefore fails with NullReferenceException if
    ''' CheckAdmin is Nothing, even while Conn is loaded.
    ''' </summary>
    Public Function ReplaceBadChar(ByRef strChar)
        return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    End Function
    
#End Region

    ''' <summary>
    ''' One order (sid) whole: its goods at the member's price, the sums, delivery, payment, state and
    ''' log, and the admin's actions on it, which post to System_Save.aspx (settling from the
    ''' member's deposit posts to System_ToBill.aspx).
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' All locals are untyped and therefore Object. o is the order DataRow, g is the loop row
        ' over the goods or delivery tables, cmd is the current MySqlCommand, ways is the delivery
        ' table, and f is the reusable form prefix.
        Dim sid, o, g, cmd, ways, f
        ' Request with an indexer searches the query string, form, cookies and server variables in
        ' turn, so sid can arrive from a link or from a posted form. Trim strips outer spaces
        ' before the value is bound and echoed.
        sid = Trim(Request("sid"))
        OpenConn()
        ' sid is bound through @sid rather than concatenated, so characters in it cannot change
        ' the SQL text; the goods query below binds it the same way.
        cmd = New MySqlConnector.MySqlCommand("SELECT * FROM HtmlShop_Order WHERE sid=@sid", conn)
        cmd.Parameters.AddWithValue("@sid", sid)
        rs = New System.Data.DataTable()
        ' DataTable.Load copies the reader's rows into memory before the next command is built on
        ' the same connection. The order row is later read from rs without a live cursor.
        rs.Load(cmd.ExecuteReader())
        ' The single-line If runs both statements only when no order matched, and sid is
        ' HTML-encoded before it goes into the message. If MessageError returns instead of ending
        ' the response, the Rows(0) read that follows throws on the empty table.
        If rs.Rows.Count = 0 Then CloseConn() : MessageError("没有订单 " & Server.HtmlEncode(sid) & "。")
        ' Only the first row is used; any further rows sharing this sid are ignored.
        o = rs.Rows(0)
        ' The LEFT JOIN keeps goods whose product row no longer exists, and IFNULL turns their
        ' missing Score into 0, so they still list but add nothing to the points total. ORDER BY
        ' g.id fixes the order of the table rows and of the return checkboxes.
        cmd = New MySqlConnector.MySqlCommand("SELECT g.*, IFNULL(p.Score, 0) AS Score FROM HtmlShop_OrderGoods g LEFT JOIN HtmlShop_Product p ON p.pro_id=g.ProID WHERE g.sid=@sid ORDER BY g.id", conn)
        cmd.Parameters.AddWithValue("@sid", sid)
        rs1 = New System.Data.DataTable()
        ' Goods rows go into rs1 by the same set-then-Load steps used for rs.
        rs1.Load(cmd.ExecuteReader())
        ways = New System.Data.DataTable()
        ' Every delivery method is loaded, not just the order's, because the table serves twice:
        ' to find the current method's name and to fill the delivery dropdown.
        ways.Load(New MySqlConnector.MySqlCommand("SELECT deliveryid, DeliveryName, DeliveryFee FROM HtmlShop_Delivery ORDER BY deliveryid", conn).ExecuteReader())
        ' The owner comes from the stored order, so the deposit shown belongs to the order's
        ' member whatever else the request carries.
        username = o("username")
        ' The returned Deposit value goes into df for the header. The lookup must happen here,
        ' before CloseConn, while the connection is open.
        df = GetTabField("HtmlShop_User", "WHERE username='" & FormatSQL(username) & "'", "Deposit")
        ' The connection closes after the last read. DataTables keep their rows without a
        ' connection, so all rendering below works from rs, rs1 and ways alone.
        CloseConn()
        ' These page fields take raw column values, so a NULL column arrives as DBNull rather than
        ' as Nothing or zero.
        state = o("state") : SumPay = o("SumPay") : adjust = o("adjust") : PayAll = o("PayAll") : RealPay = o("RealPay") : DPway = o("DPway")
        message = o("message") : adminsay = o("adminsay") : OrderLog = o("OrderLog")
        ' Reset to blank so that an order whose dway matches no delivery row prints an empty
        ' method name.
        Dnet = ""
        ' The loop has no Exit For, so if two rows shared a deliveryid the later name would win.
        ' The comparison of the two Object ids is late bound and follows VB's numeric and string
        ' conversion rules.
        For Each g In ways.Rows
            If g("deliveryid") = o("dway") Then Dnet = g("DeliveryName")
        Next
        ' f opens a form that posts to System_Save.aspx and carries sid in a hidden field. Each
        ' action form is f plus its own hidden HtmlShop_Action value and a closing tag, so every
        ' action posts the order id together with what to do.
        f = "<form method=""post"" action=""System_Save.aspx""><input type=""hidden"" name=""sid"" value=""" & Server.HtmlEncode(sid) & """>"
        ' The header indexes seven labels by state; for example, state 3 gives the fourth label,
        ' 已发货. A state above 6 or below 0 throws IndexOutOfRangeException. The Drawback form
        ' opened at the end of this string stays open across the goods rows and is closed after
        ' the table.
        Response.Write("<html><head><meta charset=""utf-8""><title>订单 " & Server.HtmlEncode(sid) & "</title></head><body><h3>订单 " & Server.HtmlEncode(sid) & "</h3>" & _
            "<p>会员：" & Server.HtmlEncode(username) & "（预存款 " & SP & df & "） 下单时间：" & o("AddTime") & " 状态：<b class=""state"">" & Split("新订单|已确认|已付款|已发货|已完成|已取消|已退货", "|")(state) & "</b>" & _
            " <a href=""View_Bill.aspx?sid=" & Server.UrlEncode(sid) & """ target=""_blank"">打印订单</a></p>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Drawback""><table border=""1""><tr><th>退货</th><th>编号</th><th>商品</th><th>单价</th><th>数量</th><th>小计</th><th>购买信息</th><th>卡号 密码</th><th>发货</th></tr>")
        ' Reset before the loop so the points total covers only this order's goods.
        sums1 = 0
        For Each g In rs1.Rows
            ' These page fields are overwritten per row, so after the loop they hold the last
            ' goods row's values.
            YourPrice = g("YourPrice") : ProNum = g("ProNum") : ProSecret = g("ProSecret") : ProSendType = g("ProSendType") : ProDrawBack = g("ProDrawBack")
            ' Late-bound multiplication: a unit price of 12.5 with ProNum 3 gives 37.5, which
            ' FormatNumber prints with two decimals as 37.50.
            sum1 = YourPrice * ProNum
            ' Only rows not yet returned add points. For rows (Score 10, ProNum 2, not returned)
            ' and (Score 5, ProNum 1, returned), sums1 ends at 20.
            If ProDrawBack = 0 Then sums1 = sums1 + g("Score") * ProNum
            ' A returned row shows a label instead of a checkbox, so it cannot be posted for
            ' return again. The checkboxes all share the name goods, so the Drawback post carries
            ' one goods value per chosen OrderGoods id.
            Response.Write("<tr><td>" & IIf(ProDrawBack = 1, "已退货", "<input type=""checkbox"" name=""goods"" value=""" & g("id") & """>") & "</td><td>" & Server.HtmlEncode(g("ProNo")) & "</td><td>" & Server.HtmlEncode(g("ProName")) & "</td>" & _
                "<td>" & SP & FormatNumber(YourPrice, 2) & "</td><td>" & ProNum & "</td><td>" & SP & FormatNumber(sum1, 2) & "</td><td>" & dvHTMLEncode(g("ProNeedInfo")) & " " & dvHTMLEncode(g("ProAddInfo")) & "</td>" & _
                "<td class=""cards"">" & dvHTMLEncode(ProSecret) & "</td><td>" & IIf(ProSendType = 1, "已发货", "未发货") & "</td></tr>")
        Next
        ' The goods amount comes from the order's SumPay column, not from the subtotals just
        ' printed, so the two figures can differ. The payable and paid amounts are likewise shown
        ' as stored in PayAll and RealPay.
        Response.Write("</table><input type=""submit"" value=""选中的商品退货""></form>" & _
            "<p>商品金额：" & SP & FormatNumber(SumPay, 2) & " 配送费：" & SP & FormatNumber(o("dfee"), 2) & " 调整：" & SP & FormatNumber(adjust, 2) & " 应付：" & SP & FormatNumber(PayAll, 2) & " 已付：" & SP & FormatNumber(RealPay, 2) & " 付款方式：" & Server.HtmlEncode(DPway) & "</p>" & _
            "<p>配送方式：" & Server.HtmlEncode(Dnet) & " 收货人：" & Server.HtmlEncode(o("Dname")) & " " & Server.HtmlEncode(o("Dprovince")) & " " & Server.HtmlEncode(o("Dcity")) & " " & Server.HtmlEncode(o("Daddress")) & " " & Server.HtmlEncode(o("Dpostcode")) & " 电话：" & Server.HtmlEncode(o("Dtel")) & "</p>" & _
            "<p>买家留言：" & dvHTMLEncode(message) & "</p><p>管理员备注：" & dvHTMLEncode(adminsay) & "</p><p>订单日志：<br>" & dvHTMLEncode(OrderLog) & "</p><h4>处理订单</h4>")
        ' The status form offers only states 0 to 4. When state is 5 or 6, no option carries
        ' selected, so the browser preselects the first option, and submitting without a change
        ' posts 0.
        Response.Write(f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""State"">状态 <select name=""state"">")
        ' Each pass marks the current state with selected. IIf evaluates both of its branches,
        ' which has no effect here because both are constant strings.
        For i = 0 To 4
            Response.Write("<option value=""" & i & """" & IIf(i = state, " selected", "") & ">" & Split("新订单|已确认|已付款|已发货|已完成", "|")(i) & "</option>")
        Next
        ' The delivery form lists every method with its fee and preselects the one whose
        ' deliveryid equals the order's dway, using the same comparison as the name lookup above.
        Response.Write("</select> <input type=""submit"" value=""修改状态""></form>" & f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Delivery"">配送方式 <select name=""dway"">")
        For Each g In ways.Rows
            Response.Write("<option value=""" & g("deliveryid") & """" & IIf(g("deliveryid") = o("dway"), " selected", "") & ">" & Server.HtmlEncode(g("DeliveryName")) & "（" & SP & FormatNumber(g("DeliveryFee"), 2) & "）</option>")
        Next
        ' The remaining forms share the f prefix and differ only in their HtmlShop_Action value
        ' and inputs. dfee and adjust are prefilled with the stored values, the Award button is
        ' disabled when the order's AwardSet is 1, and Cancel asks for a browser confirm first.
        ' The last form does not use f: it posts only sid, with no HtmlShop_Action, to
        ' System_ToBill.aspx.
        Response.Write("</select> 配送费 <input name=""dfee"" size=""6"" value=""" & o("dfee") & """> <input type=""submit"" value=""修改配送""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Adjust"">调整金额 <input name=""adjust"" size=""6"" value=""" & adjust & """> <input type=""submit"" value=""调整""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""AdminSay"">备注 <input name=""adminsay"" size=""40"" value=""" & Server.HtmlEncode(adminsay) & """> <input type=""submit"" value=""保存备注""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Consignee"">收货人 <input name=""Dname"" size=""8"" value=""" & Server.HtmlEncode(o("Dname")) & """> 电话 <input name=""Dtel"" size=""12"" value=""" & Server.HtmlEncode(o("Dtel")) & """>" & _
            " 邮编 <input name=""Dpostcode"" size=""6"" value=""" & Server.HtmlEncode(o("Dpostcode")) & """> 地址 <input name=""Daddress"" size=""30"" value=""" & Server.HtmlEncode(o("Daddress")) & """> <input type=""submit"" value=""修改收货信息""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Stock""><input type=""submit"" value=""出库（扣库存、发卡）""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Award"">会员积分 " & sums1 & "<input type=""hidden"" name=""addscore"" value=""" & sums1 & """> 推荐人点数 <input name=""RecPoint"" size=""6"" value=""0""> <input type=""submit"" value=""奖励""" & IIf(o("AwardSet") = 1, " disabled", "") & "></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Cancel""><input type=""submit"" value=""取消订单"" onclick=""return confirm('确定取消此订单？')""></form>" & _
            f & "<input type=""hidden"" name=""HtmlShop_Action"" value=""Msg"">给会员发消息：标题 <input name=""msg1"" size=""20""> 内容 <input name=""msg2"" size=""40""> <label><input type=""checkbox"" name=""msg3"" value=""1"">同时发邮件</label> <input type=""submit"" value=""发送""></form>" & _
            "<form method=""post"" action=""System_ToBill.aspx""><input type=""hidden"" name=""sid"" value=""" & Server.HtmlEncode(sid) & """><input type=""submit"" value=""从会员预存款结算""></form></body></html>")
    End Sub
    
End Class
