' Gates an admin page on a login that the cookie and session agree on. The constructor captures
' the current request's Response, Request, Session and related objects. The caller must then set
' HtmlShop_Host_Class_Object before calling HtmlShop_InitIncludeFiles. That method compares the
' cookie's user name with the session's, redirects on a mismatch, and copies the four cookie
' values onto the host object.
Option Strict Off
Option Explicit On
Public Class _System_CheckAdmin

    Public HtmlShop_Host_Class_Object As Object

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

    ''' <summary>
    ''' Reads the logged-in admin from the admin session and cookie that _System_CheckLogin sets,
    ''' hands them to the host page, and sends a request without a valid login to the login page.
    ''' </summary>
    Public Sub HtmlShop_InitIncludeFiles()
        Dim names, adminCookie
        names = New _System_SetCookies()
        adminCookie = Request.Cookies(names.DEF_AdminCookies)
        CheckResult = False
        ' Session can be Nothing when the page runs without session state, so both checks are
        ' needed before reading either one.
        If Not adminCookie Is Nothing And Not Session Is Nothing Then
            AdminUserName = adminCookie("AdminUserName")
            AdminLoginCount = adminCookie("AdminLoginCount")
            AdminUserFlag = adminCookie("AdminUserFlag")
            AdminLoginCode = adminCookie("AdminLoginCode")
            ' An empty cookie name always fails. A missing session entry compares as Nothing
            ' against a non-empty name and also fails.
            CheckResult = AdminUserName <> "" And Session(names.DEF_Adminsession) = AdminUserName
        End If
        If Not CheckResult Then
            ' With the one-argument overload, Redirect ends the response by default, so the
            ' copying below runs only after a passed check.
            Response.Redirect("~/_System_CheckLogin.aspx")
        End If
        ' The host assignments are late-bound, so the host object must expose all four members or
        ' the call fails at run time.
        HtmlShop_Host_Class_Object.AdminUserName = AdminUserName
        HtmlShop_Host_Class_Object.AdminLoginCount = AdminLoginCount
        HtmlShop_Host_Class_Object.AdminUserFlag = AdminUserFlag
        HtmlShop_Host_Class_Object.AdminLoginCode = AdminLoginCode
    End Sub

    Public Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = New _System_Function().ReplaceBadChar(strChar)
    End Function
    Public Sub HtmlShop_UnloadIncludeFiles()

    End Sub

    ''' <summary>
    ''' This needs a live HttpContext.Current, so the class can only be built while a request is
    ''' being handled.
    ''' </summary>
    Sub New()
        Response = System.Web.HttpContext.Current.Response
        Request = System.Web.HttpContext.Current.Request
        Application = System.Web.HttpContext.Current.Application
        Server = System.Web.HttpContext.Current.Server
        Session = System.Web.HttpContext.Current.Session
    End Sub

	End Class
