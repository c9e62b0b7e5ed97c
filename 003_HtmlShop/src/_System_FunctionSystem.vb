Public Class _System_FunctionSystem

' --- [HtmlShop] ---------------------------------------------------------------------------

Public HtmlShop_Host_Class_Object

Private oContext
Private Arguments
Private Response As Web.HttpResponse
Private request As Web.HttpRequest
Private Application As Web.HttpApplicationState
Private Server As Web.HttpServerUtility
Private Session As Web.SessionState.HttpSessionState

Public Sub HtmlShop_InitIncludeFiles()

End Sub

Sub HtmlShop_UnloadIncludeFiles()

End Sub
' ------------------------------------------------------------------------------------------

Public Sub New()
    ' Create only during a web request; outside one HttpContext.Current is Nothing and these reads
    ' throw.
    Response = Web.HttpContext.Current.Response
    Request = Web.HttpContext.Current.Request
    Application = Web.HttpContext.Current.Application
    Server = Web.HttpContext.Current.Server
    Session = Web.HttpContext.Current.Session
End Sub

Sub Response_Write(msg)
' Write errors are discarded, so callers never learn output failed.
On Error Resume Next
    Response.Write(msg)
End Sub

End Class
