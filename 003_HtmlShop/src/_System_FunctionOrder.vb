Public Class _System_FunctionOrder
  Public HtmlShop_Host_Class_Object
  
  Private Response As System.Web.HttpResponse
  Private Request As System.Web.HttpRequest
  Private Application As System.Web.HttpApplicationState
  Private Server As System.Web.HttpServerUtility
  Private Session As System.Web.SessionState.HttpSessionState
  
  Private global_asax
  Private basepage
  Private HtmlShop_aspx
  Private HtmlShop_aspx_init
  Private conn
  Private recordSet
  
  Public Sub HtmlShop_InitIncludeFiles()
    
  End Sub
  
  Public Sub HtmlShop_UnloadIncludeFiles()
    
  End Sub
  
  ''' <summary>
  ''' Must be created during a web request, because outside one HttpContext.Current is Nothing and
  ''' this throws.
  ''' </summary>
  Sub New()
    Response = System.Web.HttpContext.Current.Response
    Request = System.Web.HttpContext.Current.Request
    Application = System.Web.HttpContext.Current.Application
    Server = System.Web.HttpContext.Current.Server
    ' Session is Nothing when the current handler has session state disabled.
    Session = System.Web.HttpContext.Current.Session
  End Sub
  
End Class
