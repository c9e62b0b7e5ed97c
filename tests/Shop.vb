Imports System.IO
Imports System.Web

''' <summary>
''' Runs code of HtmlShop.dll inside an ASP.NET host whose web root holds the shipped
''' HtmlShop.config, under a request context, the way a page's request runs it.
''' </summary>
Public Class Shop
    Inherits MarshalByRefObject

    Private Shared hosted As Shop

    ''' <summary>The host, made once for all tests.</summary>
    Public Shared Function Host() As Shop
        If hosted Is Nothing Then
            Dim here = AppDomain.CurrentDomain.BaseDirectory
            Dim web = Path.Combine(Path.GetTempPath(), "htmlshop-tests")
            Directory.CreateDirectory(Path.Combine(web, "bin"))
            File.Copy(Path.Combine(here, "..", "..", "HtmlShop", "src", "HtmlShop.config"), Path.Combine(web, "HtmlShop.config"), True)
            For Each dll In Directory.GetFiles(here, "*.dll")
                File.Copy(dll, Path.Combine(web, "bin", Path.GetFileName(dll)), True)
            Next
            hosted = CType(Hosting.ApplicationHost.CreateApplicationHost(GetType(Shop), "/", web), Shop)
        End If
        Return hosted
    End Function

    ''' <summary>
    ''' Starts a request for Default.aspx?query and joins the include helpers under _System_Conn,
    ''' as a page's HtmlShop_InitIncludeFiles does, with its connection open. Then calls the
    ''' helper member named (Function, FunctionGlobal or MD5) and gives back its result and what
    ''' the request wrote.
    ''' </summary>
    Public Function [Call](query As String, helper As String, member As String, ParamArray args() As Object) As Object()
        Dim output As New StringWriter()
        HttpContext.Current = New HttpContext(New Hosting.SimpleWorkerRequest("Default.aspx", query, output))
        Dim conn As New HtmlShop._System_Conn()
        conn.HtmlShop_Host_Class_Object = conn
        conn.HtmlShop_InitIncludeFiles()
        conn.OpenConn()
        Dim target As Object
        Select Case helper
            Case "Function" : target = conn.ASPX_System_Function
            Case "FunctionGlobal" : target = conn.ASPX_System_Function.ASPX_System_FunctionGlobal
            Case Else
                target = New HtmlShop._System_MD5()
                target.HtmlShop_InitIncludeFiles()
        End Select
        Dim result As Object
        Try
            result = CallByName(target, member, CallType.Method, args)
        Catch ex As Threading.ThreadAbortException
            Threading.Thread.ResetAbort()
        End Try
        conn.CloseConn()
        HttpContext.Current.Response.Flush()
        Return New Object() {result, output.ToString()}
    End Function
End Class
