Imports System.Web

Public Class _System_FunctionGlobal

    ''' <summary>
    ''' Late-bound host object that the SQL, URL and template helpers below read conn, weburl,
    ''' HTMLname and SP from, so it must be assigned before any of them is called.
    ''' </summary>
    public HtmlShop_Host_Class_Object
    public sub HtmlShop_InitIncludeFiles 

    End Sub
    public sub HtmlShop_UnloadIncludeFiles 

    End Sub

    ''' <summary>
    ''' These request objects are captured once by the constructor, so an instance serves only the
    ''' request in which it was created.
    ''' </summary>
    Dim Response As System.Web.HttpResponse
    Dim Request As System.Web.HttpRequest
    Dim [Application] As System.Web.HttpApplicationState
    Dim [Server] As System.Web.HttpServerUtility
    Dim [Session] As System.Web.SessionState.HttpSessionState

    ''' <summary>
    ''' Create only within a web request; outside one HttpContext.Current is Nothing and
    ''' construction fails.
    ''' </summary>
    Sub New() 
        ' Runs before the request fields below are assigned.
        TraceInit( me )
        Response = HttpContext.Current.Response
        Request = HttpContext.Current.Request
        [Application] = HttpContext.Current.Application
        Server = HttpContext.Current.Server
        
        ' Session can be Nothing when the handler runs without session state.
        Session = HttpContext.Current.Session
        
    End Sub 

    Private Sub TraceInit(obj)
        ' Writes the runtime type name, so a derived class is traced under its own name.
        System.Diagnostics.Trace.WriteLine(obj.GetType().FullName)
    End Sub

    ' ParaType: 1 the posted form, 2 the query string, 0 or 3 either (Request).
    Public Function SafeRequest(ByRef ParaName, ByRef ParaType)
        ' A ParaType of Nothing or any value other than 1 or 2 falls to Case Else and reads the
        ' combined Request collection.
        Select Case ParaType
            Case 1 : SafeRequest = Request.Form(ParaName)
            Case 2 : SafeRequest = Request.QueryString(ParaName)
            Case Else : SafeRequest = Request(ParaName)
        End Select
        ' Appending "" turns a missing parameter into "", and doubling quotes turns O'Brien into
        ' O''Brien.
        SafeRequest = CStr(SafeRequest & "").Replace("'", "''")
    End Function

    Public Function FormatSQL(ByRef strChar)
        If IsNothing(strChar) Or IsDBNull(strChar) Then
            FormatSQL = ""
        Else
            ' Quotes are doubled before trimming, so "  it's " gives "it''s".
            FormatSQL = CStr(strChar).Replace("'", "''").Trim()
        End If
    End Function

    Public Function disHTMLEncode2(ByRef fString)
        ' Decodes &amp; last so that "&amp;lt;" comes back as "&lt;" rather than "<"; every <br>
        ' becomes a CRLF, even one that came from a lone LF.
        disHTMLEncode2 = CStr(fString & "").Replace("<br>", vbCrLf).Replace("&quot;", """").Replace("&gt;", ">").Replace("&lt;", "<").Replace("&amp;", "&")
    End Function

    Public Function HTMLEncode2(ByRef fString)
        ' Encodes & first so the entities added later are not encoded again, and replaces CRLF
        ' before LF so a CRLF pair gives one <br>.
        HTMLEncode2 = CStr(fString & "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace(vbCrLf, "<br>").Replace(vbLf, "<br>")
    End Function

    Public Function dvHTMLEncode(ByRef fString)
        ' Leaves & and quotes as they are, and replaces spaces in non-overlapping pairs, so three
        ' spaces give "&nbsp;&nbsp; ".
        dvHTMLEncode = CStr(fString & "").Replace("<", "&lt;").Replace(">", "&gt;").Replace(vbCrLf, "<br>").Replace(vbLf, "<br>").Replace("  ", "&nbsp;&nbsp;")
    End Function

    Public Function strGetTime(ByRef dDate)
        ' Parts are not zero-padded, so month 3 day 5 gives "3月5日".
        strGetTime = Year(dDate) & "年" & Month(dDate) & "月" & Day(dDate) & "日"
    End Function

    Public Function strGetDate(ByRef dDate)
        ' The invariant culture keeps the hyphens and digits fixed whatever culture the server
        ' runs under.
        strGetDate = CDate(dDate).ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function GetDateNum(ByRef dDate)
        GetDateNum = CDate(dDate).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function strGetTimeM(ByRef dDate)
        strGetTimeM = Month(dDate) & "月" & Day(dDate) & "日"
    End Function

    Public Function strGetYM(ByRef dDate)
        strGetYM = CDate(dDate).ToString("yyyy-MM", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function strGetTimeHN(ByRef dDate)
        strGetTimeHN = CDate(dDate).ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function strGetTimeDHMS(ByRef intTimeS)
        Dim d, h, m, s
        s = CLng(intTimeS)
        ' For 90061 seconds, d = 1, h = 3661 \ 3600 = 1, m = 61 \ 60 = 1 and s = 1, which gives
        ' "1天1时1分1秒".
        d = s \ 86400
        h = (s Mod 86400) \ 3600
        m = (s Mod 3600) \ 60
        s = s Mod 60
        strGetTimeDHMS = s & "秒"
        ' Each unit is shown once a larger unit is nonzero, so 3601 gives "1时0分1秒", while 61 gives
        ' only "1分1秒".
        If d + h + m > 0 Then strGetTimeDHMS = m & "分" & strGetTimeDHMS
        If d + h > 0 Then strGetTimeDHMS = h & "时" & strGetTimeDHMS
        If d > 0 Then strGetTimeDHMS = d & "天" & strGetTimeDHMS
    End Function

    Public Function GetRandNum(ByRef intNum)
        Dim i
        GetRandNum = ""
        ' Reseeds from the system timer on every call; the result is a string, so leading zeros
        ' are kept, and intNum below 1 gives "".
        Randomize()
        For i = 1 To intNum
            GetRandNum = GetRandNum & Int(Rnd() * 10)
        Next
    End Function

    ' intNum random strings of intTotal letters and digits, separated by commas.
    Public Function GetStrRandNum(ByRef intTotal, ByRef intNum)
        Dim i, k, strChars
        strChars = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Randomize()
        GetStrRandNum = ""
        For i = 1 To intNum
            If i > 1 Then GetStrRandNum = GetStrRandNum & ","
            For k = 1 To intTotal
                ' Rnd is below 1, so the index runs from 1 to 62; with intTotal 3 and intNum 2 the
                ' result has the form "aB3,x9Q".
                GetStrRandNum = GetStrRandNum & Mid(strChars, Int(Rnd() * Len(strChars)) + 1, 1)
            Next
        Next
    End Function

    Public Function CreateSerial()
        ' 14 timestamp digits plus 4 random digits give 18 characters; values made within the same
        ' second differ only by those random digits.
        CreateSerial = Now().ToString("yyyyMMddHHmmss", System.Globalization.CultureInfo.InvariantCulture) & GetRandNum(4)
    End Function

    Public Function EnSunCode(ByRef strCryptThis)
        ' Encoding and decoding pass the same two tables in opposite order.
        EnSunCode = SwapCode(strCryptThis, _System_SetCookies.QShopWebCode0, _System_SetCookies.QShopWebCode1)
    End Function

    Public Function DeSytavexKeyCode(ByRef strEncrypted)
        DeSytavexKeyCode = SwapCode(strEncrypted, _System_SetCookies.QShopWebCode1, _System_SetCookies.QShopWebCode0)
    End Function

    ' Maps each character found in strFrom to the one at the same place in strTo.
    Private Function SwapCode(strText, strFrom, strTo)
        Dim i, c, p
        SwapCode = ""
        For i = 1 To Len(strText)
            c = Mid(strText, i, 1)
            ' InStr takes the first match, so a round trip restores the text only if neither table
            ' repeats a character.
            p = InStr(strFrom, c)
            ' Characters missing from strFrom pass through unchanged; if strTo is shorter than
            ' position p, Mid returns "" and the character is dropped.
            If p > 0 Then c = Mid(strTo, p, 1)
            SwapCode = SwapCode & c
        Next
    End Function

    Public Function gotTopic(ByRef HtmlShop_Str, ByRef strlen, ByRef strend)
        Dim i, l
        l = 0
        For i = 1 To Len(HtmlShop_Str)
            ' A character above code 127 counts as width 2; with strlen 4, "ab中文" reaches 1, 2, 4
            ' and then 6, so the result is "ab中" & strend.
            If AscW(Mid(HtmlShop_Str, i, 1)) > 127 Then l = l + 2 Else l = l + 1
            If l > strlen Then
                gotTopic = Left(HtmlShop_Str, i - 1) & strend
                Exit Function
            End If
        Next
        ' Text that fits within strlen is returned without strend.
        gotTopic = HtmlShop_Str
    End Function

    Public Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName)
        Dim cmd
        ' FieldName, TabName and StrLimit are joined into the statement text as they are, so
        ' StrLimit carries any WHERE or ORDER clause.
        cmd = New MySqlConnector.MySqlCommand(CStr("SELECT " & FieldName & " FROM " & TabName & " " & StrLimit), HtmlShop_Host_Class_Object.conn)
        ' As text, "" when there is no row or the value is NULL, so it compares with "" as in ASP.
        GetTabField = "" & cmd.ExecuteScalar()
    End Function

    Public Function GetAllSortID(ByRef intClassID)
        Dim cmd, rs
        ' CLng throws on a non-numeric ID; the list starts with the ID itself.
        GetAllSortID = CStr(CLng(intClassID))
        ' Wrapping ParentStr in commas matches whole items only, so ID 1 does not match a parent
        ' list holding 12.
        cmd = New MySqlConnector.MySqlCommand("SELECT classid FROM HtmlShop_Class WHERE CONCAT(',', ParentStr, ',') LIKE @pat ORDER BY classid", HtmlShop_Host_Class_Object.conn)
        cmd.Parameters.AddWithValue("@pat", "%," & GetAllSortID & ",%")
        rs = cmd.ExecuteReader()
        Do While rs.Read()
            GetAllSortID = GetAllSortID & "," & rs(0)
        Loop
        ' The reader has to be closed before another command runs on the same connection.
        rs.Close()
    End Function

    Public Function ReplaceGLable(ByRef strCode)
        ReplaceGLable = CStr(strCode & "").Replace("{$WebUrl}", HtmlShop_Host_Class_Object.weburl & "").Replace("{$HTMLname}", HtmlShop_Host_Class_Object.HTMLname & "").Replace("{$SP}", HtmlShop_Host_Class_Object.SP & "")
    End Function

    Public Function GetGlobalSub(ByRef intNum)
        Dim strFile
        ' The template name is built from intNum; a missing file yields "".
        strFile = Server.MapPath("~/template/global_" & intNum & ".html")
        GetGlobalSub = ""
        If System.IO.File.Exists(strFile) Then GetGlobalSub = System.IO.File.ReadAllText(strFile, System.Text.Encoding.UTF8)
    End Function

    Public Function GetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID)
        ' No separators are inserted: path "news/", URL "show_", ID 12 and HTMLname ".html" give
        ' "/news/show_12.html".
        GetRealURL = "/" & strWebPath & strURL & intID & HtmlShop_Host_Class_Object.HTMLname
    End Function

    Public Function SeoGetRealURL(ByRef strURL, ByRef strWebPath, ByRef intID, ByRef ClassSeo)
        ' An empty or Nothing ClassSeo falls back to the numeric ID.
        If ClassSeo & "" = "" Then
            SeoGetRealURL = GetRealURL(strURL, strWebPath, intID)
        Else
            SeoGetRealURL = GetRealURL(strURL, strWebPath, ClassSeo)
        End If
    End Function

    Public Function AbsoluteURL(ByRef strURL)
        If InStr(strURL, "://") > 0 Then
            AbsoluteURL = strURL
        Else
            ' Trimming both sides leaves exactly one slash between weburl and the relative path.
            AbsoluteURL = CStr(HtmlShop_Host_Class_Object.weburl & "").TrimEnd("/"c) & "/" & CStr(strURL & "").TrimStart("/"c)
        End If
    End Function

    ' Line intX (from 1) of strGX, whose lines are separated by line breaks or "|", into str1D;
    ' False when there is no such line.
    Public Function GetStr1D(ByRef strGX, ByRef str1D, ByRef intX)
        Dim a
        ' CRLF is replaced before LF so a pair yields one separator; a lone CR stays in the text.
        ' For "a|b" followed by a line break and "c", intX 3 gives "c".
        a = Split(Replace(Replace(strGX & "", vbCrLf, "|"), vbLf, "|"), "|")
        str1D = ""
        GetStr1D = intX >= 1 And intX <= UBound(a) + 1
        If GetStr1D Then str1D = a(intX - 1)
    End Function

    ' Column intY (from 1, separated by strGY) of line intX of strGX into str2D; False when there
    ' is no such line or column.
    Public Function GetStr2D(ByRef strGX, ByRef strGY, ByRef str2D, ByRef intX, ByRef intY)
        Dim strLine, a
        str2D = ""
        GetStr2D = GetStr1D(strGX, strLine, intX)
        If GetStr2D Then
            a = Split(strLine, strGY)
            ' For "1,2|3,4" with strGY ",", intX 2 and intY 1, the result is "3".
            GetStr2D = intY >= 1 And intY <= UBound(a) + 1
            If GetStr2D Then str2D = a(intY - 1)
        End If
    End Function

End Class 
