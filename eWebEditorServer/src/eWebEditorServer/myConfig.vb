' Reads the application's config.asp once per instance and looks values up in its text by key. The
' constructor must run during a request because it takes the server, session and other objects
' from HttpContext.Current, and MapPath resolves the file from the application root.
' getConfigString and getConfigArray both scan the cached text line by line with multiline regexes
' built around the key.
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.IO
Imports DateFormatting.DateFormatter

Namespace eWebEditorServer
    Public Class myConfig

        Private server, session, application, request, response
        Dim configText As String

        Public Function getConfigString(ByVal s_Key As String) As String
            ' The \r? lets CRLF lines match, since in Multiline mode $ matches only before \n.
            ' There is no \s* after "=", so any leading spaces stay part of the value.
            Dim reg As String = "^\s*" & s_Key & "\s*\=(.+?)\r?$"
            Dim c As MatchCollection = Regex.Matches(configText, reg, RegexOptions.Multiline)
            Dim p_Value As String = ""
            ' If the key appears on several lines, the last match wins; if none match, the result
            ' is an empty string.
            For Each m As Match In c
                p_Value = m.Groups(1).Value.ToString
            Next
            getConfigString = p_Value
        End Function

        Public Function getConfigArray(ByVal s_Key As String)
            ' Matches lines of the form key = (peArr:...), with a literal space required before
            ' the opening parenthesis.
            Dim reg As String = "^\s*" & s_Key & "\s*\=\s* \(peArr\:(.+?)\)\r?$"
            Dim c As MatchCollection = Regex.Matches(configText, reg, RegexOptions.Multiline)
            Dim p_Value(), i
            i = 0
            ' Filling starts at index 1, so element 0 stays empty; two matching lines give a
            ' three-slot array. With no match the array is never sized and Nothing is returned.
            For Each m As Match In c
                i = i + 1
                ReDim Preserve p_Value(i)
                p_Value(i) = m.Groups(1).Value.ToString
            Next
            getConfigArray = p_Value
        End Function

        Private Function ReadConfigFile(ByVal virtualPath As Object) As String
            Dim filePath, content As String, reader As StreamReader
            ' The path is read from the application root, wherever the application is mounted.
            filePath = server.MapPath("~" & virtualPath)
            ' Encoding.Default is the system's ANSI code page.
            reader = New StreamReader(filePath, System.Text.Encoding.Default)
            content = reader.ReadToEnd()
            reader.Close()
            reader = Nothing
            ReadConfigFile = content
        End Function

        Public Sub New()
            server = HttpContext.Current.Server
            session = HttpContext.Current.Session
            application = HttpContext.Current.Application
            request = HttpContext.Current.Request
            response = HttpContext.Current.Response

            configText = ReadConfigFile("/config.asp")
        End Sub

    End Class
End Namespace
