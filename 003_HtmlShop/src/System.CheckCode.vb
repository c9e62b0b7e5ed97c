Partial Public Class _System_CheckCode
    Inherits System.Web.UI.Page

    Public HtmlShop_Host_Class_Object As Object

	Public Sub HtmlShop_InitIncludeFiles()

    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()

    End Sub


	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Set before the init calls below so they can reach this page through the host field.
		HtmlShop_Host_Class_Object = Me
		HtmlShop_InitIncludeFiles()
		HtmlShop_Page_Init()
	End Sub
End Class
