' Shared helpers for an ASP.NET page layer: they write raw bytes to the response, redirect, read
' cookies, form and query values and server variables through HttpContext.Current, convert loosely
' typed values to defaults, pull parts out of dates, escape text into hex codes, load XML and
' create COM objects from a short name. The request-facing members read HttpContext.Current when
' called, so they work only on a thread that is serving a request. Most type checks compare the
' VariantType member name that VarType(...).ToString returns, and each branch is chosen by that
' name. Three nested classes expose a shared Instance whose overloaded operators let callers
' compare against it or do date arithmetic with it.
Imports System.Web
Imports System.Text
Imports System.Xml
Imports System.IO

Module Functions

    ''' <summary>
    ''' Module fields are shared, so one Tag value is seen by every request and thread in the
    ''' application; nothing in this module reads or writes it.
    ''' </summary>
    Public Tag As Object

    'Output functions
    Sub Output(ByVal data As Object)
        ' Starting empty means an empty string writes zero bytes.
        Dim bytes() As Byte = New Byte() {}
        Dim i As Long
        ' Clear drops any buffered page output, so Output replaces the response body rather than
        ' adding to it, and Flush then sends it to the client.
        HttpContext.Current.Response.Clear()
        ' The array goes to BinaryWrite by late binding, so at run time it must be a Byte array.
        If IsArray(data) Then
            HttpContext.Current.Response.BinaryWrite(data)
        Else
            ' Each character becomes one byte through Asc, which uses the current ANSI code page,
            ' so "AB" gives 65, 66; an Asc value outside 0 to 255 makes CByte throw
            ' OverflowException.
            For i = 1 To Len(data.ToString)
                ReDim Preserve bytes(i - 1)
                bytes(i - 1) = CByte(Asc(Mid(data.ToString, i, 1)))
            Next
            HttpContext.Current.Response.BinaryWrite(bytes)
        End If
        HttpContext.Current.Response.Flush()
    End Sub

    Sub redirect(ByVal a As Object)
        ' When this test holds, the argument is appended to the current request path; otherwise it
        ' is used exactly as given.
        If Left(CStr(a), 1) = "" Then
            a = HttpContext.Current.Request.Path & a
        End If
        ' Response.Redirect with only a URL ends the response, so code after a call to redirect
        ' does not run.
        HttpContext.Current.Response.Redirect(CStr(a))
    End Sub

    ''' <summary>
    ''' Results are copied into an Object array so callers receive late-bound elements; limit -1
    ''' means no limit on the number of pieces and compare 0 means a binary, case-sensitive match.
    ''' </summary>
    Function [Split](ByVal expression As Object, Optional ByVal delimiter As Object = "", Optional ByVal limit As Object = -1, Optional ByVal compare As Object = 0) As Object
        Dim pieces As Object
        Dim result() As Object
        If expression = "" Then
            pieces = New Object() {}
            Return pieces
        End If
        pieces = Strings.Split(CStr(expression), CStr(delimiter), CInt(limit), CInt(compare))
        ' Strings.Split returns a zero-based array, so result gets the same upper bound and index
        ' j maps one to one.
        ReDim result(UBound(pieces, 1))
        For j As Long = 0 To UBound(pieces, 1)
            result(j) = pieces(j)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean, which is True only when the value's VariantType name matches the
    ''' single name tested.
    ''' </summary>
    Function IsTypeName(ByVal value As Object) As Object
        If VarType(value).ToString = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' There are three outcomes: Nothing for the first type group or a null reference, the value
    ''' unchanged for the second group, and CStr of the value otherwise.
    ''' </summary>
    Function GetStringNull(ByVal value As Object) As Object
        If VarType(value).ToString = "" Or VarType(value).ToString = "" Or value Is Nothing Then
            Return Nothing
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            Return value
        Else
            Return CStr(value)
        End If
    End Function

    ''' <summary>
    ''' Follows the same branches as GetStringNull, but returns an empty string instead of Nothing
    ''' and ToString instead of the raw value, so every result that comes back is a String.
    ''' </summary>
    Function GetStringNullSafe(ByVal value As Object) As Object
        If VarType(value).ToString = "" Or VarType(value).ToString = "" Or value Is Nothing Then
            Return ""
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            Return value.ToString
        Else
            Return CStr(value)
        End If
    End Function

    ''' <summary>
    ''' In the third branch a numeric value comes back unconverted, so the string "12" stays a
    ''' String, while non-numeric text gives 0; types not listed pass through as they are.
    ''' </summary>
    Function GetNumericNullSafe(ByVal value As Object) As Object
        If VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            Return 0
        ElseIf VarType(value).ToString = "" Then
            If IsNumeric(value) Then
                Return value
            Else
                Return 0
            End If
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Uses the same branches and results as GetNumericNullSafe.
    ''' </summary>
    Function GetNumberNullSafe(ByVal value As Object) As Object
        If VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            Return 0
        ElseIf VarType(value).ToString = "" Then
            If IsNumeric(value) Then
                Return value
            Else
                Return 0
            End If
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Returns True only for the one tested type when the reference is not null; every other type
    ''' gives False.
    ''' </summary>
    Function IsAssigned(ByVal value As Object) As Boolean
        If VarType(value).ToString = "" Then
            If value Is Nothing Then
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

    ''' <summary>
    ''' A missing cookie gives an empty string, while a cookie that lacks the sub-key gives Nothing
    ''' from Values.
    ''' </summary>
    Function GetCookie(ByVal name As Object, ByVal key As Object) As String
        If HttpContext.Current.Request.Cookies(name) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.Cookies(name).Values(key)
        End If
    End Function

    Function GetCookie(ByVal name As Object) As String
        If HttpContext.Current.Request.Cookies(name) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.Cookies(name).Value
        End If
    End Function

    Function GetRequest(ByVal name As Object, ByVal index As Object) As String
        ' A non-empty form value wins over the query string. Otherwise a key absent from the
        ' query string yields "", because GetValues returns Nothing for an absent key. index
        ' picks among repeated values of the same key.
        If HttpContext.Current.Request.Form(name) <> "" Then
            ' An absent form key gives Nothing, which VB string comparison treats as equal to an
            ' empty string, so the query string is tried; an index past the last value throws
            ' IndexOutOfRangeException.
            Return HttpContext.Current.Request.Form.GetValues(name)(index)
        ElseIf HttpContext.Current.Request.QueryString.GetValues(name) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.QueryString.GetValues(name)(index)
        End If
    End Function

    ''' <summary>
    ''' Rnd with a positive argument returns the next number in the sequence, with zero it repeats
    ''' the last number, and with a negative argument it returns the same value each time for that
    ''' argument; a Date seed is first turned into its OLE Automation serial.
    ''' </summary>
    Function GetRandom(Optional ByVal seed As Object = 1) As Double
        If VarType(seed) = VariantType.Date Then
            Return Rnd(CSng(seed.ToOADate))
        Else
            Return Rnd(CSng(seed))
        End If
    End Function

    'Date functions
    Function GetDay(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Day
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            ' A number is read as an OLE Automation date, whose whole part counts days and whose
            ' fraction is the time of day.
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Day
        ElseIf VarType(value).ToString = "" Then
            ' Date.Parse follows the current culture, so the same text can give a different day
            ' under another culture; text it cannot parse throws FormatException.
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Day
        Else
            ' Late-bound access throws MissingMemberException when the runtime type has no Day
            ' member.
            Return value.Day
        End If
    End Function

    ''' <summary>
    ''' Uses the same dispatch as GetDay and returns the month, 1 to 12.
    ''' </summary>
    Function GetMonth(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Month
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Month
        ElseIf VarType(value).ToString = "" Then
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Month
        Else
            Return value.Month
        End If
    End Function

    ''' <summary>
    ''' Uses the same dispatch as GetDay and returns the year.
    ''' </summary>
    Function GetYear(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Year
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Year
        ElseIf VarType(value).ToString = "" Then
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Year
        Else
            Return value.Year
        End If
    End Function

    Function GetHour(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Hour
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            ' The fraction 0.75 is 18 hours into the day, so GetHour(0.75) returns 18.
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Hour
        ElseIf VarType(value).ToString = "" Then
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Hour
        Else
            Return value.Hour
        End If
    End Function

    Function GetMinute(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Minute
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            ' 0.01 days is 14.4 minutes, so GetMinute(0.01) returns 14.
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Minute
        ElseIf VarType(value).ToString = "" Then
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Minute
        Else
            Return value.Minute
        End If
    End Function

    Function GetSecond(ByVal value As Object) As Integer
        Dim dateValue As Date
        If VarType(value).ToString = "" Then
            Return value.Second
        ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
            ' Continuing that example, 0.4 of a minute is 24 seconds, so GetSecond(0.01) returns
            ' 24.
            dateValue = Date.FromOADate(CDbl(value))
            Return dateValue.Second
        ElseIf VarType(value).ToString = "" Then
            dateValue = Date.Parse(CStr(value))
            Return dateValue.Second
        Else
            Return value.Second
        End If
    End Function

    ''' <summary>
    ''' With the default name the whole collection is returned; a variable that does not exist gives
    ''' an empty string.
    ''' </summary>
    Function ServerVariables(Optional ByVal name As String = "") As Object
        If name = "" Then
            Return HttpContext.Current.Request.ServerVariables
        ElseIf HttpContext.Current.Request.ServerVariables(name) Is Nothing Then
            Return ""
        Else
            Return HttpContext.Current.Request.ServerVariables(name).ToString
        End If
    End Function

    Function Escape(ByVal value As Object) As String
        Dim index As Integer
        Dim ch As Char
        Dim text As String
        Dim result As StringBuilder
        If VarType(value).ToString = "" Then
            text = CStr(value)
        ElseIf value Is Nothing Then
            Return ""
        Else
            text = value.ToString
        End If
        result = New StringBuilder
        For index = 0 To text.Length - 1
            ch = text.Chars(index)
            ' IsLower and IsUpper accept any Unicode letter, so characters such as é pass through
            ' unescaped, as do non-ASCII digits.
            If Char.IsDigit(ch) Or Char.IsLower(ch) Or Char.IsUpper(ch) Then
                result.Append(ch)
            ElseIf AscW(ch) < 256 Then
                result.Append("")
                If AscW(ch) < 16 Then
                    result.Append("")
                End If
                ' Hex writes uppercase digits with no leading zeros, so a space (32) gives 20 and
                ' a code of 10 gives A, which is why codes below 16 get extra padding first.
                result.Append(Hex(AscW(ch)))
            Else
                result.Append("")
                ' Only codes of 256 and above reach this branch, so Hex gives at least three
                ' digits here; 256 gives 100, and codes up to 4095 get one padding piece to make
                ' four.
                If AscW(ch) < 4096 Then
                    result.Append("")
                End If
                result.Append(Hex(AscW(ch)))
            End If
        Next
        Return result.ToString
    End Function

    'Xml functions
    Function ReadXml(ByRef stream As Stream) As String
        Dim xml As String
        Dim document As New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities; malformed XML throws
        ' XmlException, and the stream is left open for the caller.
        document.XmlResolver = Nothing
        document.Load(stream)
        xml = document.OuterXml
        document = Nothing
        Return xml
    End Function

    Function [Length](ByVal value As Object) As Integer
        If VarType(value).ToString = "" Then
            Return value.Length
        ElseIf VarType(value).ToString = "" Then
            ' Only the first dimension is counted, so bounds 0 to 2 give 3, and a two-dimensional
            ' array reports only its first dimension's size.
            Return UBound(value, 1) + 1
        ElseIf value Is Nothing Or VarType(value).ToString = "" Then
            Return 0
        Else
            Return CStr(value).Length
        End If
    End Function

    Function GetVarType(ByVal value As Object) As Integer
        If value Is Nothing Then
            ' VarType(Nothing) would report Object, so a null reference is mapped to 0 here
            ' instead.
            Return 0
        Else
            Return VarType(value)
        End If
    End Function

    Function Abs(ByVal value As Object) As Object
        ' Val reads only the leading number of the value's text and returns a Double, so "-12abc"
        ' gives 12 and text with no leading number gives 0.
        Return Math.Abs(Val(value))
    End Function

    Function DateDiff(ByVal interval As Object, ByVal date1 As Date, ByVal date2 As Object) As Long
        ' interval takes Visual Basic interval strings such as "d" or "m", and an unknown string
        ' throws; date2 goes through CDate, so a string is parsed under the current culture.
        Return DateAndTime.DateDiff(CStr(interval), date1, CDate(date2))
    End Function

    Function DateAdd(ByVal interval As Object, ByVal number As Double, ByVal dateValue As Object) As Date
        Return DateAndTime.DateAdd(CStr(interval), number, dateValue)
    End Function

    ''' <summary>
    ''' Names are trimmed and lowercased before matching, so " DOM " matches "dom"; "xmlhttp" and
    ''' "msxml2.serverxmlhttp" give the same class, and any name not listed is passed untrimmed to
    ''' Server.CreateObject.
    ''' </summary>
    Function [object](ByVal obj As Object) As Object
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
                ' This branch returns the request's browser capabilities object instead of a COM
                ' instance.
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
    ''' Only = and &lt;&gt; are defined, each with the sentinel as the right operand, and both
    ''' delegate to IsBlank.
    ''' </summary>
    Public Class EmptyValue
        Public Shared ReadOnly Instance As Object = New EmptyValue

        Shared Operator =(ByVal a As Object, ByVal b As EmptyValue) As Boolean
            Return IsBlank(a)
        End Operator
        Shared Operator <>(ByVal a As Object, ByVal b As EmptyValue) As Boolean
            Return Not IsBlank(a)
        End Operator

        ''' <summary>
        ''' One type group is blank whatever its value, strings are compared with a string constant,
        ''' three numeric groups are blank when equal to 0, one group only when null, and any other
        ''' type is never blank.
        ''' </summary>
        Private Shared Function IsBlank(ByVal value As Object) As Boolean
            If VarType(value).ToString = "" Then
                Return True
            ElseIf VarType(value).ToString = "" Then
                Return value = ""
            ElseIf VarType(value).ToString = "" Or VarType(value).ToString = "" Or VarType(value).ToString = "" Then
                Return value = 0
            ElseIf VarType(value).ToString = "" Then
                Return value Is Nothing
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' Each operator reads Now again when it runs, so the same expression gives a later time on a
    ''' later call; 1.5 means 36 hours from now.
    ''' </summary>
    Public Class DayOffset
        Public Shared ReadOnly Instance As Object = New DayOffset

        Shared Operator +(ByVal a As DayOffset, ByVal b As Object) As Date
            Return Now.AddDays(CDbl(b))
        End Operator
        Shared Operator +(ByVal a As Object, ByVal b As DayOffset) As Date
            Return Now.AddDays(CDbl(a))
        End Operator
        ''' <summary>
        ''' Subtraction is defined only with the sentinel on the left, giving Now minus b days.
        ''' </summary>
        Shared Operator -(ByVal a As DayOffset, ByVal b As Object) As Date
            Return Now.AddDays(CDbl(-b))
        End Operator
    End Class

    Public Class NullValue
        Public Shared ReadOnly Instance As Object = New NullValue

        Shared Operator =(ByVal a As Object, ByVal b As NullValue) As Boolean
            If VarType(a).ToString = "" Then
                ' LCase leaves Chr(0) unchanged, so a string matches when it equals the constant
                ' or is the single NUL character.
                Return (a = "") Or (a = LCase(Chr(0)))
            ElseIf VarType(a).ToString = "" Then
                Return True
            ElseIf a Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Operator
        ''' <summary>
        ''' Each branch returns the exact negation of the matching branch in the = operator.
        ''' </summary>
        Shared Operator <>(ByVal a As Object, ByVal b As NullValue) As Boolean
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
