Option Strict Off
Option Explicit On 


Imports System.Web

Public Class _System_Color

    Public HtmlShop_Host_Class_Object

    Dim Response As HttpResponse
    Dim Request As HttpRequest
    Dim Application As HttpApplicationState
    Dim Server As HttpServerUtility
    Dim Session As SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()
    End Sub
    Public Sub HtmlShop_UnloadIncludeFiles()
    End Sub


    ''' <summary>
    ''' Create only during a request: outside one, HttpContext.Current is Nothing and the next line
    ''' throws.
    ''' </summary>
    Public Sub New()

        Dim HttpContext_Current = HttpContext.Current

        Response = HttpContext_Current.Response
        Request = HttpContext_Current.Request
        Application = HttpContext_Current.Application
        Server = HttpContext_Current.Server
        ' Session is Nothing when the handler has session state disabled.
        Session = HttpContext_Current.Session
    End Sub

End Class
