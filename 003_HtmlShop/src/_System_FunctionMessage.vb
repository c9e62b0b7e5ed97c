Public Class _System_FunctionMessage

    Public HtmlShop_Host_Class_Object

    Private workObject1 As Object : Private workObject2 As Object : Private workObject3 As Object
    Private workObject4 As Object : Private workObject5 As Object : Private workObject6 As Object
    Private pageResponse As System.Web.HttpResponse
    Private pageRequest As System.Web.HttpRequest
    Private pageApplication As System.Web.HttpApplicationState
    Private pageServer As System.Web.HttpServerUtility
    Private pageSession As System.Web.SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()
        '初始化用到的类，及包含的文件
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
        '注销本页中使用的函数，及文件
    End Sub

    ''' <summary>
    ''' Create only while an ASP.NET request is running, because HttpContext.Current is Nothing
    ''' otherwise and this constructor throws.
    ''' </summary>
    Public Sub New()

        '声明接口信息 
        pageResponse = System.Web.HttpContext.Current.Response()
        pageRequest = System.Web.HttpContext.Current.Request()
        pageApplication = System.Web.HttpContext.Current.Application()
        pageServer = System.Web.HttpContext.Current.Server()
        ' Session is Nothing when the handler has no session state, so pageSession may hold
        ' Nothing.
        pageSession = System.Web.HttpContext.Current.Session()

    End Sub

End Class
