''' <summary>
''' Stores a version string set by HtmlShop_InitIncludeFiles, and on construction copies the current
''' ASP.NET request's Response, Request, Application, Server and Session objects into private
''' fields.
''' </summary>
Public Class _System_Version
    Public HtmlShop_Host_Class_Object
    Public Str_Soft_Version

    Public Sub HtmlShop_InitIncludeFiles()
        ' Str_Soft_Version stays Nothing until this runs, so call it before reading the version.
        Str_Soft_Version = "HtmlShop 1.0"
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()

    End Sub

    Private Response As System.Web.HttpResponse

    Private Request As System.Web.HttpRequest

    Private Application As System.Web.HttpApplicationState

    Private Server As System.Web.HttpServerUtility

    Private Session As System.Web.SessionState.HttpSessionState

    Public Sub New()
        ' Needs a live ASP.NET request, because with no current HttpContext this line throws.
        Response = System.Web.HttpContext.Current.Response

        Request = System.Web.HttpContext.Current.Request

        Application = System.Web.HttpContext.Current.Application

        Server = System.Web.HttpContext.Current.Server

        Session = System.Web.HttpContext.Current.Session
    End Sub

    Private Host_Data

End Class
