Option Strict Off
Option Explicit On
Public Class _System_CheckAdmin

    Public HtmlShop_Host_Class_Object As Object

    ''' <summary>
    ''' With no As clause, these fields are typed Object.
    ''' </summary>
    Dim AdminUserName
    Dim AdminLoginCount
    Dim AdminUserFlag
    Dim AdminLoginCode
    Dim CheckResult

    Dim EnableSiteManageCode
    Dim SiteManageCode

    Dim Response As System.Web.HttpResponse
    Dim Request As System.Web.HttpRequest
    Dim Application As System.Web.HttpApplicationState
    Dim Server As System.Web.HttpServerUtility
    Dim Session As System.Web.SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()

    End Sub
    Public Sub HtmlShop_UnloadIncludeFiles()

    End Sub

    ''' <summary>
    ''' Copies the request objects from HttpContext.Current, so this must be created during a web
    ''' request; outside one Current is Nothing and this throws.
    ''' </summary>
    Sub New()
        Response = System.Web.HttpContext.Current.Response
        Request = System.Web.HttpContext.Current.Request
        Application = System.Web.HttpContext.Current.Application
        Server = System.Web.HttpContext.Current.Server
        Session = System.Web.HttpContext.Current.Session
    End Sub

	End Class
