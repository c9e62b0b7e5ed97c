' Sends one HTML email, either through an SMTP server or by writing it into a pickup folder, using
' mail settings loaded from _System_SystemConfig. The constructor captures the current request's
' HTTP objects. HtmlShop_Host_Class_Object must be set before HtmlShop_InitIncludeFiles runs, and
' that must run before Jmail, which reads the server, login and sender fields it fills. Jmail
' returns nothing: errText is emptied at the start and holds the exception message if sending
' failed.
imports System.Web
imports System.Web.SessionState
Public Class _System_EMail

    Public HtmlShop_Host_Class_Object, SendMail, eMailType, eloginname, eloginpsw, eloginaddr, ewebname, ewebmail
    Private conn, rs, sql, mailer, mailFrom, mailTo, mailSubject, mailBody
    Public errText
    Private response As System.Web.HttpResponse
    Private request As System.Web.HttpRequest
    Private application As System.Web.HttpApplicationState
    Private server As System.Web.HttpServerUtility
    Private session As System.Web.SessionState.HttpSessionState

    ''' <summary>
    ''' Takes the mail settings from the shop settings: SendMail the SMTP server (host or
    ''' host:port), or a folder (a path starting with / or ~) where mails are dropped as files.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        rs = New _System_SystemConfig()
        rs.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        rs.HtmlShop_InitIncludeFiles()
        SendMail = rs.MailSMTP
        eMailType = rs.MailType
        eloginname = rs.MailName
        eloginpsw = rs.MailPWD
        ' MailName serves as the login name, the login address and the sender address.
        eloginaddr = rs.MailName
        ewebname = rs.WebName
        ewebmail = rs.MailName
    End Sub

    Public Sub Jmail(ByRef email, ByRef topic, ByRef mailbody)
        errText = ""
        Try
            mailer = New System.Net.Mail.SmtpClient()
            If Left(SendMail, 1) = "/" Or Left(SendMail, 1) = "~" Then
                mailer.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                ' A "~" path is mapped to a physical path; a "/" path is used unchanged.
                mailer.PickupDirectoryLocation = IIf(Left(SendMail, 1) = "~", server.MapPath(SendMail), SendMail)
                ' Creates the folder if it is missing, so delivery does not fail on a new setup.
                System.IO.Directory.CreateDirectory(mailer.PickupDirectoryLocation)
            Else
                ' Appending ":25" supplies a default port: "host:587" splits to host, 587, 25 and
                ' uses 587; "host" alone gives port 25.
                mailTo = Split(SendMail & ":25", ":")
                mailer.Host = mailTo(0)
                mailer.Port = CInt(mailTo(1))
                ' Without a login name the client sends no credentials.
                If eloginname <> "" Then mailer.Credentials = New System.Net.NetworkCredential(CStr(eloginname), CStr(eloginpsw))
            End If
            mailFrom = New System.Net.Mail.MailAddress(CStr(IIf(ewebmail <> "", ewebmail, "shop@localhost")), CStr(ewebname))
            Me.mailBody = New System.Net.Mail.MailMessage(CType(mailFrom, System.Net.Mail.MailAddress), New System.Net.Mail.MailAddress(CStr(email)))
            Me.mailBody.Subject = topic
            Me.mailBody.Body = mailbody
            Me.mailBody.IsBodyHtml = True
            mailer.Send(Me.mailBody)
        Catch ex As Exception
            ' Send failures and invalid addresses end up here rather than reaching the caller.
            errText = ex.Message
        End Try
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
    End Sub

    Sub New()
        Me.response = HttpContext.Current.Response
        Me.request = HttpContext.Current.Request
        Me.application = HttpContext.Current.Application
        Me.server = HttpContext.Current.Server
        Me.session = HttpContext.Current.Session
    End Sub

    Public Sub OpenConn()
        HtmlShop_Host_Class_Object.OpenConn
    End Sub

    Public Sub CloseConn()
        HtmlShop_Host_Class_Object.CloseConn
    End Sub


End Class
