' Serves the login check-code as a PNG. Page_Load sets the page as its own host, runs an empty
' init hook, and then draws a fresh code. A new code replaces Session("CheckCode") on every
' request.
Partial Public Class _System_CheckCode
    Inherits System.Web.UI.Page

    Public HtmlShop_Host_Class_Object As Object

	Public Sub HtmlShop_InitIncludeFiles()

    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()

    End Sub


	Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		HtmlShop_Host_Class_Object = Me
		HtmlShop_InitIncludeFiles()
		HtmlShop_Page_Init()
	End Sub
	''' <summary>
	''' The check-code image of the login form: four random digits, kept in Session("CheckCode"),
	''' drawn each in its own 15-pixel cell.
	''' </summary>
	Public Sub HtmlShop_Page_Init()
		Dim code, bmp, g, k
		Randomize()
		code = ""
		For k = 1 To 4
			' Int(Rnd()*10) gives a digit from 0 to 9. For example, a Rnd value of 0.47 gives 4.
			code = code & CStr(Int(Rnd() * 10))
		Next
		Session("CheckCode") = code
		bmp = New System.Drawing.Bitmap(60, 20)
		g = System.Drawing.Graphics.FromImage(bmp)
		g.Clear(System.Drawing.Color.White)
		For k = 0 To 3
			' Mid is 1-based, hence k+1. The x positions are 1, 16, 31 and 46, which keeps all
			' four digits inside the 60-pixel width.
			g.DrawString(Mid(code, k + 1, 1), New System.Drawing.Font("DejaVu Sans", 11, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.DarkBlue, k * 15 + 1, 1)
		Next
		Response.ContentType = "image/png"
		Dim ms As New System.IO.MemoryStream()
		bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
		Response.BinaryWrite(ms.ToArray())
		g.Dispose()
		bmp.Dispose()
	End Sub
End Class
