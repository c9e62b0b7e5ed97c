Imports System.Net
Imports System.Text

''' <summary>
''' A browser session against the running site (./shop.sh start): keeps cookies, follows
''' redirects, posts forms.
''' </summary>
Public Class Site
    Public Shared ReadOnly Root As String = If(Environment.GetEnvironmentVariable("SHOP_URL"), "http://127.0.0.1:8080")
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
        For i = 0 To fields.Length - 1 Step 2
            parts.Add(Uri.EscapeDataString(fields(i)) & "=" & Uri.EscapeDataString(fields(i + 1)))
        Next
        Return Send(url, "POST", String.Join("&", parts))
    End Function

    ''' <summary>The hidden ASP.NET state fields of a page, to post its form back.</summary>
    Public Shared Function Hidden(html As String, name As String) As String
        Dim m = Text.RegularExpressions.Regex.Match(html, "name=""" & name & """[^>]*value=""([^""]*)""")
        Return WebUtility.HtmlDecode(m.Groups(1).Value)
    End Function
End Class
