Option Explicit On
''' <summary>
''' Holds the request objects and the three helpers; helper members are Nothing until
''' HtmlShop_InitIncludeFiles runs and again after HtmlShop_UnloadIncludeFiles.
''' </summary>
Public Class _System_Function
    Public HtmlShop_Host_Class_Object 
    Public ASPX_System_Const As _System_Const
    Public ASPX_System_FunctionGlobal As _System_FunctionGlobal
    Public ASPX_System_FunctionSystem As _System_FunctionSystem
    Sub HtmlShop_InitIncludeFiles() 
        ASPX_System_Const = New _System_Const()
        ' Each helper gets the host object before its own init call runs.
        ASPX_System_Const.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Const.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionGlobal = New _System_FunctionGlobal()
        ASPX_System_FunctionGlobal.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_FunctionGlobal.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionSystem = New _System_FunctionSystem()
        ASPX_System_FunctionSystem.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_FunctionSystem.HtmlShop_InitIncludeFiles()
    End Sub
    Sub HtmlShop_UnloadIncludeFiles() 
        ' Calling this before HtmlShop_InitIncludeFiles throws NullReferenceException, because the
        ' helper fields are still Nothing.
        ASPX_System_Const.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Const = Nothing
        ASPX_System_FunctionGlobal.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionGlobal = Nothing
        ASPX_System_FunctionSystem.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionSystem = Nothing
    End Sub
    Private field1 
    Private field2 
    Private field3 
    Private field4 
    Private field5 
    Private field6 
    Private field7 
    Private field8 
    Private field9 
    Private field10 
    Private field11 
    Private field12 
    Private Response As System.Web.HttpResponse
    Private Request As System.Web.HttpRequest
    Private Application As System.Web.HttpApplicationState
    Private Server As System.Web.HttpServerUtility
    Private Session As System.Web.SessionState.HttpSessionState
    Sub New()
        MyBase.New()
        ' Must be constructed during a request; with no current HttpContext this throws. Session
        ' may be Nothing where session state is unavailable.
        Response = System.Web.HttpContext.Current.Response
        Request = System.Web.HttpContext.Current.Request
        Application = System.Web.HttpContext.Current.Application
        Server = System.Web.HttpContext.Current.Server
        Session = System.Web.HttpContext.Current.Session
    End Sub
    Function CheckSytavexHtmlShop() As Object
    End Function
    ''' <summary>
    ''' Valid only while ASPX_System_Const exists, between init and unload.
    ''' </summary>
    Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Const.DEF_FSOname
        End Get
        Set(Value As Object)
            ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    Property weburl() As Object
        Get
            Return ASPX_System_Const.weburl
        End Get
        Set(Value As Object)
            ASPX_System_Const.weburl = Value
        End Set
    End Property
    ''' <summary>
    ''' Arguments stay ByRef, so the helper's changes reach the caller's variables.
    ''' </summary>
    Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName) 
        Return ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)        
    End Function
End Class
