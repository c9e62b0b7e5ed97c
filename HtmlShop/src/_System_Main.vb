' An ASP.NET page that, on load, makes itself the host object, creates the admin-check and version
' helper objects, hands each the host and runs their own setup. It then writes a welcome page with
' the version string, the admin's name and login count, and an iframe loading _System_First.aspx.
' Output depends on the helpers already existing.
Imports System
Imports System.Web.UI.WebControls
Partial Public Class _System_Main
Inherits System.Web.UI.Page


    Public HtmlShop_Host_Class_Object
    Public Cur_Url, Arr_Cur_Url, Len_Arr, This_Cur_Url
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

    Public ASPX_System_CheckAdmin as _System_CheckAdmin
    Public ASPX_System_Version as _System_Version

    Sub HtmlShop_InitIncludeFiles()
      ASPX_System_CheckAdmin=New _System_CheckAdmin()
    ' Each helper gets the host before its own init runs.
    ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
    ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
      ASPX_System_Version=New _System_Version()
    ASPX_System_Version.HtmlShop_Host_Class_Object=HtmlShop_Host_Class_Object
    ASPX_System_Version.HtmlShop_InitIncludeFiles()
  End Sub

    Sub HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
    ASPX_System_CheckAdmin=Nothing
    ASPX_System_Version.HtmlShop_UnloadIncludeFiles()
      ASPX_System_Version=Nothing
  End Sub

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Must be set before HtmlShop_InitIncludeFiles copies it into each helper; otherwise they
        ' receive Nothing.
        HtmlShop_Host_Class_Object=Me
    
        HtmlShop_InitIncludeFiles()
        ' Runs after setup because the page reads Str_Soft_Version through ASPX_System_Version.
        Call HtmlShop_Page_Init()
    End Sub

      Public Function ReplaceBadChar(byRef strChar)
    ' Delegates to the admin-check helper, so it works only after HtmlShop_InitIncludeFiles.
    ReplaceBadChar=ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
    end Function

    ' Source End

  '动态申明类对象变量
  '--------------------------------------------------
  '软件名称
  Public Property Str_Soft_Version
    Get
      ' Reads straight through to the version helper, which must exist.
      Str_Soft_Version=ASPX_System_Version.Str_Soft_Version
    End Get
    Set(byval vNewValue)
      ASPX_System_Version.Str_Soft_Version=vNewValue
    End Set
  End Property

'--------------------------------------------------

    ' The welcome page of the admin frame, opening the admin's home page below.
    Sub HtmlShop_Page_Init()
        ' Only the admin name is HTML-encoded; the version and login count are written as they
        ' are.
        Response.Write("<html><head><meta charset=""utf-8""></head><body><h3>" & Str_Soft_Version & "</h3>" & _
            "<p>欢迎您，" & Server.HtmlEncode(AdminUserName) & "！这是您第 " & AdminLoginCount & " 次登录。</p>" & _
            "<iframe src=""_System_First.aspx"" width=""100%"" height=""600"" frameborder=""0""></iframe></body></html>")
    End Sub
End Class
