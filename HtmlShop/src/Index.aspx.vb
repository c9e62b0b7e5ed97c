' Serves the admin frameset page. On load, the page stores itself as the host object, then builds
' a version helper, passes it that host and initializes it. It then writes a frameset whose title
' comes from the helper's version string. Str_Soft_Version reads and writes through that helper,
' so it works only after HtmlShop_InitIncludeFiles has run.
Imports System.Resources
Imports System.Web
Imports System.Web.Caching
Imports System.Web.HttpServerUtility
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class _System_Index
    Inherits System.Web.UI.Page

    Public HtmlShop_Host_Class_Object
    Public SytavexCookies

    Public ASPX_System_Version As HtmlShop.[_System_Version]
    Public Sub HtmlShop_InitIncludeFiles() '此段代碼由網站管理系統或軟件 自動生成，請勿修改，否則將影響軟件正常工作！
        ASPX_System_Version = New HtmlShop.[_System_Version]() '子程序調用
        ' Copied before the helper's own init call, so that call already sees this page as host.
        ASPX_System_Version.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object '子程序調用
        ASPX_System_Version.HtmlShop_InitIncludeFiles() '子程序調用
    End Sub
    Public Sub HtmlShop_UnloadIncludeFiles() '此段代碼由網站管理系統或軟件 自動生成，請勿修改，否則將影響軟件正常工作！
        ' Needs a prior init call; once the field is cleared, Str_Soft_Version fails until init
        ' runs again.
        ASPX_System_Version.HtmlShop_UnloadIncludeFiles() : ASPX_System_Version = Nothing '子程序調用
    End Sub
    Public Property Str_Soft_Version
        Get
            Return ASPX_System_Version.Str_Soft_Version
        End Get
        Set(value)
            ASPX_System_Version.Str_Soft_Version = value
        End Set
    End Property
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set first because HtmlShop_InitIncludeFiles hands this value on to the helper.
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles() '子程序調用
        HtmlShop_Page_Init() '子程序調用
    End Sub
    ''' <summary>
    ''' The admin frame: the top bar, the menu on the left and the main page.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        ' The top row is 50 pixels high and the left column 180 pixels wide. The frame names head,
        ' left and main let links target each pane. The version string goes into the title without
        ' HTML encoding.
        Response.Write("<html><head><meta charset=""utf-8""><title>" & Str_Soft_Version & "</title></head>" & _
            "<frameset rows=""50,*"" border=""0""><frame name=""head"" src=""_System_Head.aspx"" scrolling=""no"">" & _
            "<frameset cols=""180,*"" border=""0""><frame name=""left"" src=""left.aspx""><frame name=""main"" src=""_System_Main.aspx""></frameset>" & _
            "</frameset></html>")
    End Sub
End Class
