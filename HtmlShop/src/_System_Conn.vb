''' <summary>
''' Holds one request's shop database connection and the helper objects that supply its settings.
''' The constructor captures the current request's Response, Request, Application, Server and
''' Session objects. HtmlShop_InitIncludeFiles creates and initializes the function and cookie
''' helpers, then builds connstr from settings read through ASPX_System_Function.ASPX_System_Const.
''' OpenConn and CloseConn manage conn, and HtmlShop_UnloadIncludeFiles releases the helpers. The
''' DEF_ properties and connstr depend on ASPX_System_Function, so HtmlShop_InitIncludeFiles must
''' run before them.
''' </summary>
Public Class _System_Conn


    Public HtmlShop_Host_Class_Object As Object

    ''' <summary>
    ''' Untyped, so calls on conn are late bound; conn is Nothing until OpenConn runs and again
    ''' after CloseConn.
    ''' </summary>
    Public conn, connstr
    Public db, rs, rs1, rs2
    Public sql
    Public g_Key
    Public ProPrice

    Private m_Value1
    Private m_Value2
    Private m_Value3
    Private m_Value4
    Private m_Value5
    Private m_Value6
    Private m_Value7
    Private m_Value8
    Private m_Value9

    Public ASPX_System_Function As _System_Function
    Public ASPX_System_SetCookies As _System_SetCookies
    
    Private response As System.Web.HttpResponse
    Private request As System.Web.HttpRequest
    
    Private application As System.Web.HttpApplicationState
    Private server As System.Web.HttpServerUtility
    Private session As System.Web.SessionState.HttpSessionState
    

    Public Sub HtmlShop_InitIncludeFiles()


        If True Then
            ASPX_System_Function = New _System_Function
            ' The host object is handed over before the helper's own initialization runs, so that
            ' initialization can reach the host.
            ASPX_System_Function.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            Call ASPX_System_Function.HtmlShop_InitIncludeFiles()
        End If


        If True Then
            ASPX_System_SetCookies = New _System_SetCookies
            ASPX_System_SetCookies.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            Call ASPX_System_SetCookies.HtmlShop_InitIncludeFiles()
        End If

        ' This must follow the helper setup because each DEF_ property reads through
        ' ASPX_System_Function; with server db1 and database shop the result begins
        ' "Server=db1;Database=shop;User ID=". Values are concatenated exactly as stored.
        connstr = "Server=" & DEF_SQLserver & ";Database=" & DEF_SQLdatabase & ";User ID=" & DEF_SQLusername & ";Password=" & DEF_SQLpassword & ";CharSet=utf8mb4"
    End Sub

    ''' <summary>
    ''' Opens conn to the shop's database (the MySQL edition, IsSqlDataBase 2) with connstr.
    ''' </summary>
    Public Sub OpenConn()
        ' Each call builds a new MySqlConnection from the current connstr and stores it in conn,
        ' so CloseConn should follow before the next open.
        conn = New MySqlConnector.MySqlConnection(connstr)
        conn.Open()
    End Sub

    Public Sub CloseConn()
        ' Calling this before OpenConn, or twice, returns without error because conn is reset to
        ' Nothing after closing.
        If Not conn Is Nothing Then
            conn.Close()
            conn = Nothing
        End If
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()


        If True Then
            ' Both helpers must already exist; if HtmlShop_InitIncludeFiles never ran, this line
            ' raises a NullReferenceException.
            Call ASPX_System_Function.HtmlShop_UnloadIncludeFiles()
            ASPX_System_Function = Nothing
        End If

        If True Then
            ASPX_System_SetCookies.HtmlShop_UnloadIncludeFiles()
            ASPX_System_SetCookies = Nothing
        End If

    End Sub

    Public Sub New()
        ' HttpContext.Current is Nothing outside a web request, so constructing this class there
        ' throws.
        Me.response = System.Web.HttpContext.Current.Response
        Me.request = System.Web.HttpContext.Current.Request
        Me.application = System.Web.HttpContext.Current.Application
        Me.server = System.Web.HttpContext.Current.Server
        Me.session = System.Web.HttpContext.Current.Session
	End sub

    
    ''' <summary>
    ''' These properties keep no value of their own: reads and writes go straight to the constant
    ''' holder inside ASPX_System_Function, so every user of that helper sees the same values.
    ''' </summary>
    Public Property IsSqlDataBase() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.IsSqlDataBase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.IsSqlDataBase = value
    End Set
    End Property
    Public Property DEF_SQLserver() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.DEF_SQLserver
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.DEF_SQLserver = value
    End Set
    End Property
    Public Property DEF_SQLdatabase() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.DEF_SQLdatabase = value
    End Set
    End Property
    Public Property DEF_SQLusername() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.DEF_SQLusername
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.DEF_SQLusername = value
    End Set
    End Property
    Public Property DEF_SQLpassword() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.DEF_SQLpassword = value
    End Set
    End Property
    Public Property DEF_ShopDatabase() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.DEF_ShopDatabase = value
    End Set
    End Property
    Public Property weburl() As Object
    Get
        Return ASPX_System_Function.ASPX_System_Const.weburl
    End Get
    Set(ByVal value As Object)
        ASPX_System_Function.ASPX_System_Const.weburl = value
    End Set
    End Property
End Class
