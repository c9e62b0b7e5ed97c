Imports System.Web

Public Class _System_FunctionGlobal

    public HtmlShop_Host_Class_Object
    public sub HtmlShop_InitIncludeFiles 

    End Sub
    public sub HtmlShop_UnloadIncludeFiles 

    End Sub

    Dim Response As System.Web.HttpResponse
    Dim Request As System.Web.HttpRequest
    Dim [Application] As System.Web.HttpApplicationState
    Dim [Server] As System.Web.HttpServerUtility
    Dim [Session] As System.Web.SessionState.HttpSessionState

    ''' <summary>
    ''' Create only within a web request; outside one HttpContext.Current is Nothing and
    ''' construction fails.
    ''' </summary>
    Sub New() 
        ' Runs before the request fields below are assigned.
        TraceInit( me )
        Response = HttpContext.Current.Response
        Request = HttpContext.Current.Request
        [Application] = HttpContext.Current.Application
        Server = HttpContext.Current.Server
        
        Session = HttpContext.Current.Session
        
    End Sub 

End Class 
