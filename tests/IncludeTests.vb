''' <summary>The include helpers, called as the pages reach them, under a request context.</summary>
Public Class IncludeTests
    Private Shared Function Run(query As String, helper As String, member As String, ParamArray args() As Object) As Object
        ' Calls member on the named helper under a request whose query string is query, and
        ' returns the first element of the result array.
        Return Shop.Host().Call(query, helper, member, args)(0)
    End Function

    <Fact>
    Public Sub PagingLinksKeepTheQueryAndStopAtTheEnds()
        ' 45 items at 10 per page make 5 pages, hence five options; from page 2 the next link is
        ' page 3, with classid kept and page moved to the end of the query.
        Dim nav As String = Run("page=2&classid=3", "Function", "ShowPage", "list.aspx", 45, 10, "1", "1", "件")
        Assert.Contains("共 <b>45</b> 件", nav)
        Assert.Contains("href=""list.aspx?classid=3&page=1"">首页", nav)
        Assert.Contains("href=""list.aspx?classid=3&page=3"">下一页", nav)
        Assert.Contains("href=""list.aspx?classid=3&page=5"">尾页", nav)
        Assert.Equal(5, Text.RegularExpressions.Regex.Matches(nav, "<option").Count)
        ' On the last of three pages the previous link points to page 2 and no next link is drawn.
        Dim last As String = Run("", "Function", "ShowPageNav", 3, 3, 10, 25, "news.aspx")
        Assert.Contains("href=""news.aspx?page=2"">上一页", last)
        Assert.DoesNotContain(">下一页</a>", last)
    End Sub

    <Fact>
    Public Sub SafeRequestAndFormatSQLDefuseHostileInput()
        ' The single quotes in the decoded query value come back doubled.
        Assert.Equal("a'' or ''1''=''1", Run("name=a%27+or+%271%27%3D%271", "FunctionGlobal", "SafeRequest", "name", 2))
        ' Type 1 reads only the posted form, which a GET request has not.
        Assert.Equal("", Run("name=x", "FunctionGlobal", "SafeRequest", "name", 1))
        ' FormatSQL doubles the quote and leaves the rest of the text, the semicolon included, as
        ' it is.
        Assert.Equal("x'';drop table t", Run("", "FunctionGlobal", "FormatSQL", "x';drop table t"))
    End Sub

    <Fact>
    Public Sub HtmlEncodersEscapeMarkupAndBreakLines()
        Dim text = "<b>a & ""b""</b>" & vbCrLf & "c"
        ' HTMLEncode2 escapes tags and turns the line break into <br>; disHTMLEncode2 must restore
        ' the exact text, quotes and CRLF included.
        Dim encoded = Run("", "FunctionGlobal", "HTMLEncode2", text)
        Assert.DoesNotContain("<b>", encoded)
        Assert.Contains("&lt;b&gt;", encoded)
        Assert.Contains("<br>", encoded)
        Assert.Equal(text, Run("", "FunctionGlobal", "disHTMLEncode2", encoded))
        Dim shown = Run("", "FunctionGlobal", "dvHTMLEncode", "<i>x</i>" & vbCrLf & "y")
        Assert.Contains("&lt;i&gt;x&lt;/i&gt;<br>", shown)
    End Sub

    <Fact>
    Public Sub GotTopicCutsByDisplayWidth()
        ' With CJK characters counted as two wide, "ab中" is exactly 4 and comes back whole without
        ' the suffix, while the longer text is cut to "中文" and gets "...".
        Assert.Equal("中文...", Run("", "FunctionGlobal", "gotTopic", "中文字符abc", 5, "..."))
        Assert.Equal("ab中", Run("", "FunctionGlobal", "gotTopic", "ab中", 4, "..."))
    End Sub

    <Fact>
    Public Sub EnSunCodeRoundTripsThroughDeSytavexKeyCode()
        Dim plain = "admin:Pass-123 中"
        ' The coded text must differ from the plain text and decode back exactly, including the
        ' Chinese character and punctuation.
        Dim coded = Run("", "FunctionGlobal", "EnSunCode", plain)
        Assert.NotEqual(plain, coded)
        Assert.Equal(plain, Run("", "FunctionGlobal", "DeSytavexKeyCode", coded))
    End Sub

    <Fact>
    Public Sub MD5GivesTheUsualHexDigest()
        ' The widely published digests of "abc" and of the empty string, as lowercase hex.
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", Run("", "MD5", "MD5", "abc"))
        Assert.Equal("d41d8cd98f00b204e9800998ecf8427e", Run("", "MD5", "MD5", ""))
        ' 64 bytes: the padding takes a second block.
        Assert.Equal("014842d480b571495a4a0363793f7367", Run("", "MD5", "MD5", New String("a"c, 64)))
    End Sub

    <Fact>
    Public Sub GetAllSortIDTakesTheWholeSubtree()
        ' ParentStr lists the ancestor ids from 0 down; a grandchild of top 5 and child 6 would
        ' get "0,5,6". The unrelated root 'other' must not appear in top's result.
        Dim top = Db.Exec("INSERT INTO HtmlShop_Class (ClassName, ParentID, ParentStr, Depth) VALUES ('top', 0, '0', 0)")
        Dim child = Db.Exec("INSERT INTO HtmlShop_Class (ClassName, ParentID, ParentStr, Depth) VALUES ('child', @p0, @p1, 1)", top, "0," & top)
        Dim grandchild = Db.Exec("INSERT INTO HtmlShop_Class (ClassName, ParentID, ParentStr, Depth) VALUES ('grandchild', @p0, @p1, 2)", child, "0," & top & "," & child)
        Dim other = Db.Exec("INSERT INTO HtmlShop_Class (ClassName, ParentID, ParentStr, Depth) VALUES ('other', 0, '0', 0)")
        ' The order of the ids is not checked, so they are sorted numerically before comparing; a
        ' subtree includes its own root, as the query for child shows.
        Dim ids = CStr(Run("", "FunctionGlobal", "GetAllSortID", top)).Split(","c)
        Assert.Equal({CStr(top), CStr(child), CStr(grandchild)}, ids.OrderBy(Function(x) CLng(x)).ToArray())
        Assert.Equal({CStr(child), CStr(grandchild)}, CStr(Run("", "FunctionGlobal", "GetAllSortID", child)).Split(","c).OrderBy(Function(x) CLng(x)).ToArray())
    End Sub

    <Fact>
    Public Sub PinyinGivesInitialsAndGetEnglishKeepsLettersAndDigits()
        ' pinyin gives the initial of each Chinese character and keeps digits; getEnglish keeps
        ' only ASCII letters and digits.
        Assert.Equal("zg", Run("", "Function", "pinyin", "中国"))
        Assert.Equal("sj2", Run("", "Function", "pinyin", "手机2"))
        Assert.Equal("bjfz", Run("", "Function", "pinyin", "北京服装"))
        Assert.Equal("boyboyboy", Run("", "Function", "getEnglish", "boy!boy!boy!"))
        Assert.Equal("A4", Run("", "Function", "getEnglish", "中国A4纸"))
    End Sub
End Class
