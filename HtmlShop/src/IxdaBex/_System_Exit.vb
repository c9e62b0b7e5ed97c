Option Explicit On

Imports HtmlShop
Imports IxdaBex


Namespace Global.IxdaBex
Partial Public Class _System_Exit
    Inherits System.Web.UI.Page

    Public IxdaBex_Host_Class_Object
    Public AdminUserName
    Public AdminLoginCount
    Public AdminUserFlag
    Public AdminLoginCode

    Public ASPX_System_CheckAdmin As HtmlShop._System_CheckAdmin


    '初始化模板包含文件
    Public Sub IxdaBex_InitIncludeFiles()

        '初始化Admin判断函数库
        ASPX_System_CheckAdmin = New HtmlShop._System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = IxdaBex_Host_Class_Object
        ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()

    End Sub

    '卸载模板包含文件
    Public Sub IxdaBex_UnloadIncludeFiles()

        '卸载Admin判断函数
        ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing


    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must be set before IxdaBex_InitIncludeFiles, which copies it into the helper; set
        ' later, the helper would receive Nothing.
        IxdaBex_Host_Class_Object = Me
        IxdaBex_InitIncludeFiles()
        IxdaBex_Page_Init()

    End Sub
    Public Function ReplaceBadChar(ByRef strChar)

        ' Works only between IxdaBex_InitIncludeFiles and IxdaBex_UnloadIncludeFiles; outside
        ' that, the helper is Nothing and this call throws.
        Return ASPX_System_CheckAdmin.ReplaceBadChar(strChar)

    End Function

    ' Logout: ends the admin session and cookie and goes back to the login page.
    Public Sub IxdaBex_Page_Init()
        Dim names
        names = New HtmlShop._System_SetCookies()
        Session.Remove(names.DEF_Adminsession)
        Session.Remove(names.DEF_Adminrank)
        Response.Cookies(names.DEF_AdminCookies).Expires = Now.AddDays(-1)
        Response.Redirect("~/_System_CheckLogin.aspx")
    End Sub
End Class
End Namespace
