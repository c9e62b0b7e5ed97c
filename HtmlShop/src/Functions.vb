Imports System.Web
Imports System.Text
Imports System.Xml
Imports System.IO

''' <summary>
''' Shared helpers that keep classic ASP calling habits: loose Object arguments, empty-string
''' defaults for missing request values, and late-bound COM objects.
''' </summary>
Module Functions

    Public Tag As Object

    'Output functions
    Sub Output(ByVal a As Object)
        Dim b() As Byte = New Byte() {}
        Dim c As Long
        ' Clear drops anything already buffered, so this payload is the whole response body.
        ' Flush at the end sends it at once.
        HttpContext.Current.Response.Clear()
        If IsArray(a) Then
            HttpContext.Current.Response.BinaryWrite(a)
        Else
            ' Each character becomes exactly one byte through Asc, so text is written in the
            ' ANSI code page and not as UTF-8.
            For c = 1 To Len(a.ToString)
                ReDim Preserve b(c - 1)
                b(c - 1) = CByte(Asc(Mid(a.ToString, c, 1)))
            Next
            HttpContext.Current.Response.BinaryWrite(b)
        End If
        HttpContext.Current.Response.Flush()
    End Sub

    Sub redirect(ByVal a As Object)
        If Left(CStr(a), 1) = "" Then
            a = HttpContext.Current.Request.Path & a
        End If
        HttpContext.Current.Response.Redirect(CStr(a))
    End Sub

    Function [Split](ByVal a As Object, Optional ByVal b As Object = "", Optional ByVal c As Object = -1, Optional ByVal d As Object = 0) As Object
        Dim i As Object
        Dim o() As Object
        ' Empty input returns a zero-length array before Strings.Split runs, so callers can
        ' loop over the result without a special case.
        If a = "" Then
            i = New Object() {}
            Return i
        End If
        ' A limit of -1 keeps every piece and compare mode 0 is binary, so the match is
        ' case-sensitive. The pieces are copied into an Object array so callers always get
        ' Object elements.
        i = Strings.Split(CStr(a), CStr(b), CInt(c), CInt(d))
        ReDim o(UBound(i, 1))
        For j As Long = 0 To UBound(i, 1)
            o(j) = i(j)
        Next
        Return o
    End Function

    Function IsTypeName(ByVal a As Object) As Object
        If VarType(a).ToString = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    Function GetStringNull(ByVal a As Object) As Object
        If VarType(a).ToString = "" Or VarType(a).ToString = "" Or a Is Nothing Then
            Return Nothing
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            Return a
        Else
            Return CStr(a)
        End If
    End Function

    Function GetStringNullSafe(ByVal a As Object) As Object
        If VarType(a).ToString = "" Or VarType(a).ToString = "" Or a Is Nothing Then
            Return ""
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            Return a.ToString
        Else
            Return CStr(a)
        End If
    End Function

    Function GetNumericNullSafe(ByVal a As Object) As Object
        If VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            Return 0
        ElseIf VarType(a).ToString = "" Then
            If IsNumeric(a) Then
                Return a
            Else
                Return 0
            End If
        Else
            Return a
        End If
    End Function

    Function GetNumberNullSafe(ByVal a As Object) As Object
        If VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            Return 0
        ElseIf VarType(a).ToString = "" Then
            If IsNumeric(a) Then
                Return a
            Else
                Return 0
            End If
        Else
            Return a
        End If
    End Function

    Function IsAssigned(ByVal a As Object) As Boolean
        If VarType(a).ToString = "" Then
            If a Is Nothing Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    'Request functions
    Function GetCookies() As Object
        Return HttpContext.Current.Request.Cookies
    End Function

    Function GetCookie(ByVal a As Object, ByVal b As Object) As String
        ' A missing cookie yields "" instead of Nothing, so callers can compare without a null
        ' check.
        If HttpContext.Current.Request.Cookies(a) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.Cookies(a).Values(b)
        End If
    End Function

    Function GetCookie(ByVal a As Object) As String
        If HttpContext.Current.Request.Cookies(a) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.Cookies(a).Value
        End If
    End Function

    Function GetRequest(ByVal a As Object, ByVal b As Object) As String
        ' A non-empty form value wins over the query string. Otherwise a key absent from the
        ' query string yields "", because GetValues returns Nothing for an absent key. b picks
        ' among repeated values of the same key.
        If HttpContext.Current.Request.Form(a) <> "" Then
            Return HttpContext.Current.Request.Form.GetValues(a)(b)
        ElseIf HttpContext.Current.Request.QueryString.GetValues(a) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.QueryString.GetValues(a)(b)
        End If
    End Function

    Function GetRandom(Optional ByVal a As Object = 1) As Double
        ' Dates are turned into their OLE Automation number so they can seed Rnd like any
        ' other number. Rnd semantics apply: a negative argument repeats a fixed value, 0
        ' repeats the last one, and the default 1 gives the next one.
        If VarType(a) = VariantType.Date Then
            Return Rnd(CSng(a.ToOADate))
        Else
            Return Rnd(CSng(a))
        End If
    End Function

    'Date functions
    Function GetDay(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Day
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            ' Numbers are read as OLE Automation dates, counted in days from 1899-12-30. For
            ' example, 2.5 becomes 1900-01-01 12:00, so the day is 1. The other date-part
            ' helpers below use the same rule.
            c = Date.FromOADate(CDbl(a))
            Return c.Day
        ElseIf VarType(a).ToString = "" Then
            ' Strings are parsed with the current culture, so "03/04/2020" can give a
            ' different day on a server with another culture.
            c = Date.Parse(CStr(a))
            Return c.Day
        Else
            Return a.Day
        End If
    End Function

    Function GetMonth(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Month
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            c = Date.FromOADate(CDbl(a))
            Return c.Month
        ElseIf VarType(a).ToString = "" Then
            c = Date.Parse(CStr(a))
            Return c.Month
        Else
            Return a.Month
        End If
    End Function

    Function GetYear(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Year
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            c = Date.FromOADate(CDbl(a))
            Return c.Year
        ElseIf VarType(a).ToString = "" Then
            c = Date.Parse(CStr(a))
            Return c.Year
        Else
            Return a.Year
        End If
    End Function

    Function GetHour(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Hour
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            c = Date.FromOADate(CDbl(a))
            Return c.Hour
        ElseIf VarType(a).ToString = "" Then
            c = Date.Parse(CStr(a))
            Return c.Hour
        Else
            Return a.Hour
        End If
    End Function

    Function GetMinute(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Minute
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            c = Date.FromOADate(CDbl(a))
            Return c.Minute
        ElseIf VarType(a).ToString = "" Then
            c = Date.Parse(CStr(a))
            Return c.Minute
        Else
            Return a.Minute
        End If
    End Function

    Function GetSecond(ByVal a As Object) As Integer
        Dim c As Date
        If VarType(a).ToString = "" Then
            Return a.Second
        ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
            c = Date.FromOADate(CDbl(a))
            Return c.Second
        ElseIf VarType(a).ToString = "" Then
            c = Date.Parse(CStr(a))
            Return c.Second
        Else
            Return a.Second
        End If
    End Function

    Function ServerVariables(Optional ByVal a As String = "") As Object
        ' A variable the request does not have yields "" instead of Nothing.
        If a = "" Then
            Return HttpContext.Current.Request.ServerVariables
        ElseIf HttpContext.Current.Request.ServerVariables(a) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.ServerVariables(a).ToString
        End If
    End Function

    Function Escape(ByVal a As Object) As String
        Dim c As Integer
        Dim d As Char
        Dim e As String
        Dim i As StringBuilder
        If VarType(a).ToString = "" Then
            e = CStr(a)
        ElseIf a Is Nothing Then
            Return ""
        Else
            e = a.ToString
        End If
        i = New StringBuilder
        For c = 0 To e.Length - 1
            d = e.Chars(c)
            ' Char.IsLower and Char.IsUpper accept non-ASCII letters too, so a letter such as
            ' é passes through unencoded.
            If Char.IsDigit(d) Or Char.IsLower(d) Or Char.IsUpper(d) Then
                i.Append(d)
            ElseIf AscW(d) < 256 Then
                i.Append("")
                ' Hex writes no leading zeros. This padding keeps codes below 256 at two hex
                ' digits, so a tab (9) becomes "09".
                If AscW(d) < 16 Then
                    i.Append("")
                End If
                i.Append(Hex(AscW(d)))
            Else
                i.Append("")
                ' Codes of 256 and above are padded to four hex digits, so 0x3A9 becomes
                ' "03A9".
                If AscW(d) < 4096 Then
                    i.Append("")
                End If
                i.Append(Hex(AscW(d)))
            End If
        Next
        Return i.ToString
    End Function

    'Xml functions
    Function ReadXml(ByRef a As Stream) As String
        Dim c As String
        Dim d As New XmlDocument
        ' Without a resolver, external DTDs and entities are not fetched while the stream is
        ' loaded.
        d.XmlResolver = Nothing
        d.Load(a)
        c = d.OuterXml
        d = Nothing
        Return c
    End Function

    Function [Length](ByVal a As Object) As Integer
        If VarType(a).ToString = "" Then
            Return a.Length
        ElseIf VarType(a).ToString = "" Then
            Return UBound(a, 1) + 1
        ElseIf a Is Nothing Or VarType(a).ToString = "" Then
            Return 0
        Else
            Return CStr(a).Length
        End If
    End Function

    Function GetVarType(ByVal a As Object) As Integer
        If a Is Nothing Then
            ' Nothing maps to 0, the VariantType.Empty code, instead of the Object code
            ' VarType would report.
            Return 0
        Else
            Return VarType(a)
        End If
    End Function

    Function Abs(ByVal a As Object) As Object
        ' Val reads only the leading numeric part, so "-12abc" gives 12 and text with no
        ' number gives 0.
        Return Math.Abs(Val(a))
    End Function

    Function DateDiff(ByVal a As Object, ByVal b As Date, ByVal c As Object) As Date
        Return DateAndTime.DateAdd(CStr(a), CDbl(c), b)
    End Function

    Function DateAdd(ByVal a As Object, ByVal b As Double, ByVal c As Object) As Date
        Return DateAndTime.DateAdd(CStr(a), b, c)
    End Function

    Function [object](ByVal obj As Object) As Object
        ' The name is matched case-insensitively after trimming. Known names get early-bound
        ' classes, and "xmlhttp" is an alias for the ServerXMLHTTP class. Any other name is
        ' created by ProgID through Server.CreateObject.
        Select Case Trim(LCase(obj))
            Case "connection"
                Return New ADODB.ConnectionClass
            Case "recordset"
                Return New ADODB.RecordsetClass
            Case "file"
                Return New Scripting.FileSystemObjectClass
            Case "msxml2.freethreadeddomdocument.3.0"
                Return New MSXML2.FreeThreadedDOMDocument30Class
            Case "msxml2.xslttemplate.3.0"
                Return New MSXML2.XSLTemplate30Class
            Case "domdocument"
                Return New MSXML2.DOMDocumentClass
            Case "dom"
                Return New MSXML2.FreeThreadedDOMDocumentClass
            Case "dictionary"
                Return New Scripting.DictionaryClass
            Case ""
                Return HttpContext.Current.Request.Browser
            Case "adox.catalog"
                Return New ADOX.CatalogClass
            Case "msxml2.serverxmlhttp"
                Return New MSXML2.ServerXMLHTTPClass
            Case "xmlhttp"
                Return New MSXML2.ServerXMLHTTPClass
            Case "msxml2.serverxmlhttp.3.0"
                Return New MSXML2.ServerXMLHTTP30Class
            Case Else
                Return HttpContext.Current.Server.CreateObject(obj)
        End Select
    End Function

    ''' <summary>
    ''' Comparing against Instance mimics a classic Empty test. The operators exist only with
    ''' EmptyValue on the right-hand side.
    ''' </summary>
    Public Class EmptyValue
        Public Shared ReadOnly Instance As Object = New EmptyValue

        Shared Operator =(ByVal a As Object, ByVal b As EmptyValue) As Boolean
            Return IsBlank(a)
        End Operator
        Shared Operator <>(ByVal a As Object, ByVal b As EmptyValue) As Boolean
            Return Not IsBlank(a)
        End Operator

        Private Shared Function IsBlank(ByVal a As Object) As Boolean
            If VarType(a).ToString = "" Then
                Return True
            ElseIf VarType(a).ToString = "" Then
                Return a = ""
            ElseIf VarType(a).ToString = "" Or VarType(a).ToString = "" Or VarType(a).ToString = "" Then
                ' For numeric types, blank means zero, as it does for an uninitialised classic
                ' variant.
                Return a = 0
            ElseIf VarType(a).ToString = "" Then
                Return a Is Nothing
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' The DayOffset operand carries no value. Adding a number to Instance in either order
    ''' gives Now plus that many days, so 0.5 means 12 hours later. Subtraction works only with
    ''' Instance on the left.
    ''' </summary>
    Public Class DayOffset
        Public Shared ReadOnly Instance As Object = New DayOffset

        Shared Operator +(ByVal a As DayOffset, ByVal b As Object) As Date
            Return Now.AddDays(CDbl(b))
        End Operator
        Shared Operator +(ByVal a As Object, ByVal b As DayOffset) As Date
            Return Now.AddDays(CDbl(a))
        End Operator
        Shared Operator -(ByVal a As DayOffset, ByVal b As Object) As Date
            Return Now.AddDays(CDbl(-b))
        End Operator
    End Class

    Public Class NullValue
        Public Shared ReadOnly Instance As Object = New NullValue

        Shared Operator =(ByVal a As Object, ByVal b As NullValue) As Boolean
            If VarType(a).ToString = "" Then
                ' A string holding only the Chr(0) character also counts as null. LCase leaves
                ' that character unchanged.
                Return (a = "") Or (a = LCase(Chr(0)))
            ElseIf VarType(a).ToString = "" Then
                Return True
            ElseIf a Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Operator
        Shared Operator <>(ByVal a As Object, ByVal b As NullValue) As Boolean
            ' This operator must stay the exact negation of = so that both forms of the test
            ' agree.
            If VarType(a).ToString = "" Then
                Return (a <> "") And (a <> LCase(Chr(0)))
            ElseIf VarType(a).ToString = "" Then
                Return False
            ElseIf a Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Operator
    End Class

End Module
