Partial Public Class _System_TemplateIN
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Declared without a type, so each field is Object and every member call on them is
    ''' late-bound.
    ''' </summary>
    Public HtmlShop_Host_Class_Object, TemplateID, TemplateName, isOnline, onStyleID, HtmlShop_Action, tempA, tempMsg, conn1, connstr1, TemplateDB, MDBname, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    ''' <summary>
    ''' Each helper gets the host object before its own init runs. The conn helper is created before
    ''' the admin check.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        ASPX_System_Conn = New _System_Conn()
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' This must follow HtmlShop_InitIncludeFiles and run at most once. A second call hits a helper
    ''' that is already Nothing and throws.
    ''' </summary>
    Public Sub HtmlShop_UnloadIncludeFiles()
        Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    Public Shared ReadOnly Property QShopWebCode0
        Get
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property QShopWebCode1
        Get
            Return ""
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before HtmlShop_InitIncludeFiles, which passes this value on to each helper.
        HtmlShop_Host_Class_Object = Me
        Call HtmlShop_InitIncludeFiles()
        Call HtmlShop_Page_Init()
    End Sub
End Class
