Imports System.Net
Imports System.Text

''' <summary>
''' A browser session against the running site (./shop.sh start): keeps cookies, follows
''' redirects, posts forms.
''' </summary>
Public Class Site
    ''' <summary>
    ''' Relative URLs are joined to this root; the SHOP_URL environment variable overrides the local
    ''' default.
    ''' </summary>
    Public Shared ReadOnly Root As String = If(Environment.GetEnvironmentVariable("SHOP_URL"), "http://127.0.0.1:8080")
    ''' <summary>
    ''' One container serves every request of this session, so cookies set by one page are sent with
    ''' the check-code image and later posts.
    ''' </summary>
    Private ReadOnly cookies As New CookieContainer()
    Public LastUrl As String

    Private Function Send(url As String, method As String, body As String) As String
        Dim req = CType(WebRequest.Create(If(url.StartsWith("http"), url, Root & url)), HttpWebRequest)
        req.CookieContainer = cookies
        req.Method = method
        If body IsNot Nothing Then
            Dim data = Encoding.UTF8.GetBytes(body)
            req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = data.Length
            Using s = req.GetRequestStream() : s.Write(data, 0, data.Length) : End Using
        End If
        Dim resp As HttpWebResponse
        Try
            resp = CType(req.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            resp = CType(ex.Response, HttpWebResponse)
        End Try
        ' ResponseUri is the address after any redirects, so LastUrl holds the path of the page
        ' the request ended on, without host or query.
        LastUrl = resp.ResponseUri.AbsolutePath
        Using r As New IO.StreamReader(resp.GetResponseStream(), Encoding.UTF8)
            Return r.ReadToEnd()
        End Using
    End Function

    Public Function GetPage(url As String) As String
        Return Send(url, "GET", Nothing)
    End Function

    Public Function Post(url As String, ParamArray fields() As String) As String
        Dim parts As New List(Of String)
        ' Fields come in name, value pairs: ("Action", "Login") becomes Action=Login, each side
        ' percent-escaped.
        For i = 0 To fields.Length - 1 Step 2
            parts.Add(Uri.EscapeDataString(fields(i)) & "=" & Uri.EscapeDataString(fields(i + 1)))
        Next
        Return Send(url, "POST", String.Join("&", parts))
    End Function

    Public Function GetBytes(url As String) As Byte()
        ' Unlike Send, the URL is always prefixed with Root, and error statuses throw instead of
        ' being read.
        Dim req = CType(WebRequest.Create(Root & url), HttpWebRequest)
        req.CookieContainer = cookies
        Using resp = req.GetResponse(), ms As New IO.MemoryStream()
            resp.GetResponseStream().CopyTo(ms)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Reads the digits of the login form's check-code image as a person would: each 15-pixel
    ''' cell is compared with the ten digits drawn the way the image draws them.
    ''' </summary>
    Public Function ReadCheckCode() As String
        Dim image As New Drawing.Bitmap(New IO.MemoryStream(GetBytes("/System.CheckCode.aspx")))
        Dim code = ""
        ' Four cells of 15 pixels span columns 0 to 59, matching the 60-pixel-wide samples drawn
        ' below.
        For cell = 0 To 3
            Dim best = -1, bestScore = Integer.MaxValue
            For digit = 0 To 9
                Using sample As New Drawing.Bitmap(60, 20), g = Drawing.Graphics.FromImage(sample)
                    g.Clear(Drawing.Color.White)
                    ' Each candidate is drawn at the cell's own offset, so for cell 2 it starts at
                    ' x=31 and is compared over columns 30 to 44.
                    g.DrawString(CStr(digit), New Drawing.Font("DejaVu Sans", 11, Drawing.FontStyle.Bold), Drawing.Brushes.DarkBlue, cell * 15 + 1, 1)
                    Dim score = 0
                    For x = cell * 15 To cell * 15 + 14
                        For y = 0 To 19
                            ' The score counts pixels that differ in exact colour; the lowest
                            ' total wins, and a tie keeps the lower digit because the test is
                            ' strict.
                            If image.GetPixel(x, y).ToArgb() <> sample.GetPixel(x, y).ToArgb() Then score += 1
                        Next
                    Next
                    If score < bestScore Then best = digit : bestScore = score
                End Using
            Next
            code &= CStr(best)
        Next
        Return code
    End Function

    ''' <summary>Logs in through the login form; gives back the page it ends on.</summary>
    Public Function Login(user As String, password As String) As String
        ' Fetching the form first collects its cookies before the image is read and the form
        ' posted.
        GetPage("/_System_CheckLogin.aspx")
        Return Post("/_System_CheckLogin.aspx", "Action", "Login", "UserName", user, "Password", password, "CheckCode", ReadCheckCode())
    End Function

    ''' <summary>The hidden ASP.NET state fields of a page, to post its form back.</summary>
    Public Shared Function Hidden(html As String, name As String) As String
        ' The pattern needs name before value inside one tag; with no match the group is empty, so
        ' an empty string comes back.
        Dim m = Text.RegularExpressions.Regex.Match(html, "name=""" & name & """[^>]*value=""([^""]*)""")
        Return WebUtility.HtmlDecode(m.Groups(1).Value)
    End Function
End Class
