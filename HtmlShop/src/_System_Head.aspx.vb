' Writes the top bar of an admin frame page. On load the page registers itself as the host object,
' builds a _System_CheckAdmin helper that shares that host, and then writes the bar's HTML.
' ReplaceBadChar and HtmlShop_UnloadIncludeFiles both go through that helper, so
' HtmlShop_InitIncludeFiles must run first.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.File
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml.XPath

Partial Public Class _System_Head
	Inherits Page

	Public HtmlShop_Host_Class_Object As Object
	Public AdminUserName As Object
	Public AdminLoginCount As Object
	Public AdminUserFlag As Object
	Public AdminLoginCode As Object

	Public ASPX_System_CheckAdmin As _System_CheckAdmin

	' *************************************************************************************************
	' ' HtmlShop_InitIncludeFiles 用來初始化 ASP 偽類別
	' *************************************************************************************************
	Public Sub HtmlShop_InitIncludeFiles()
		ASPX_System_CheckAdmin = New _System_CheckAdmin()
		' The host is handed over before the helper's own initialization is called.
		ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
		ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
	End Sub

	' *************************************************************************************************
	' ' HtmlShop_UnloadIncludeFiles 用來收回 ASP 偽類別
	' *************************************************************************************************
	Public Sub HtmlShop_UnloadIncludeFiles()
		' Needs a prior HtmlShop_InitIncludeFiles call, because otherwise the helper is Nothing.
		ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
		ASPX_System_CheckAdmin = Nothing
	End Sub

	Protected Sub Page_Load(Byval sender As Object, Byval e As System.EventArgs) Handles Me.Load
	' Must come before HtmlShop_InitIncludeFiles, which copies this value into the helper.
	HtmlShop_Host_Class_Object = Me

	HtmlShop_InitIncludeFiles() '初始化參數值

	HtmlShop_Page_Init() '初始化顯示標頭

	End Sub


' *************************************************************************************************
' ｜  名稱：ReplaceBadChar(ByVal  strChar)
' ｜  描述：ReplaceBadChar 函數
' *************************************************************************************************   
	Public Function  ReplaceBadChar(ByRef strChar)
' Passes strChar by reference straight through to the helper.
ReplaceBadChar = ASPX_System_CheckAdmin.ReplaceBadChar(strChar)
End Function
	' The top bar of the admin frame.
	Public Sub HtmlShop_Page_Init()
		' The admin name is HTML-encoded. The first link opens in the "main" frame, and the exit
		' link replaces the whole window.
		Response.Write("<html><head><meta charset=""utf-8""></head><body>" & _
			"<b>" & Server.HtmlEncode(AdminUserName) & "</b> | <a href=""_System_Main.aspx"" target=""main"">管理首页</a> | " & _
			"<a href=""IxdaBex/_System_Exit.aspx"" target=""_top"">退出</a></body></html>")
	End Sub
End Class
