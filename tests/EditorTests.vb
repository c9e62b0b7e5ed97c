Imports DateFormatting.DateFormatter

Public Class EditorTests
    <Fact>
    Public Sub ExamplePageRendersTextareaAndKeepsPostedValue()
        Dim site As New Site()
        Dim page = site.GetPage("/example/Default.aspx")
        Assert.Contains("<TEXTAREA name=""Content""", page)
        ' Posts back the __VIEWSTATE read from the page so ASP.NET accepts the postback; the
        ' markup must come back HTML-encoded inside the textarea.
        Dim back = site.Post("/example/Default.aspx", "__VIEWSTATE", Site.Hidden(page, "__VIEWSTATE"), "Content", "<b>hello & bye</b>")
        Assert.Contains(">&lt;b&gt;hello &amp; bye&lt;/b&gt;</TEXTAREA>", back)
        ' Takes the view state from the previous response; posting empty content leaves the
        ' textarea empty.
        Dim cleared = site.Post("/example/Default.aspx", "__VIEWSTATE", Site.Hidden(back, "__VIEWSTATE"), "Content", "")
        Assert.Contains("rows=18></TEXTAREA>", cleared)
    End Sub

    <Fact>
    Public Sub FormatDateGivesFiveLayoutsAndEmptyForNonDate()
        ' Single-digit month, day, hour, minute and second make the zero padding visible; layouts
        ' 1 to 5 exist, while 6 and a non-date give an empty string.
        Dim d = New Date(2024, 3, 5, 9, 7, 2)
        Assert.Equal("2024年03月05日09:07:02", FormatDate(d, 1))
        Assert.Equal("2024年03月05", FormatDate(d, 2))
        Assert.Equal("09时07分02", FormatDate(d, 3))
        Assert.Equal("20240305", FormatDate(d, 4))
        Assert.Equal("20240305090702", FormatDate(d, 5))
        Assert.Equal("", FormatDate("not a date", 1))
        Assert.Equal("", FormatDate(d, 6))
    End Sub
End Class
