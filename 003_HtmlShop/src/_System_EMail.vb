imports System.Web
imports System.Web.SessionState
Public Class _System_EMail

    Public HtmlShop_Host_Class_Object, SendMail, eMailType, eloginname, eloginpsw, eloginaddr, ewebname, ewebmail
    Private conn, rs, sql, mailer, mailFrom, mailTo, mailSubject, mailBody, errText
    Private response As System.Web.HttpResponse
    Private request As System.Web.HttpRequest
    Private application As System.Web.HttpApplicationState
    Private server As System.Web.HttpServerUtility
    Private session As System.Web.SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
    End Sub

    ''' <summary>
    ''' Must run inside a web request, because HttpContext.Current is Nothing elsewhere and these
    ''' reads would throw.
    ''' </summary>
    Sub New()
        Me.response = HttpContext.Current.Response
        Me.request = HttpContext.Current.Request
        Me.application = HttpContext.Current.Application
        Me.server = HttpContext.Current.Server
        Me.session = HttpContext.Current.Session
    End Sub

    ''' <summary>
    ''' Assign HtmlShop_Host_Class_Object first. It is untyped, so OpenConn and CloseConn are
    ''' resolved by late binding at run time.
    ''' </summary>
    Public Sub OpenConn()
        HtmlShop_Host_Class_Object.OpenConn
    End Sub

    Public Sub CloseConn()
        HtmlShop_Host_Class_Object.CloseConn
    End Sub


End Class
