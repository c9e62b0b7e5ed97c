Imports System.IO
Imports System.Web

Public Class ConfigTests
    ''' <summary>Runs myConfig inside an ASP.NET host whose web root holds the shipped config.asp.</summary>
    Public Class HostedConfig
        Inherits MarshalByRefObject
        Public Function Read() As Object()
            HttpContext.Current = New HttpContext(New Hosting.SimpleWorkerRequest("upload.aspx", "", New StringWriter()))
            Dim config As New eWebEditorServer.myConfig()
            Return New Object() {config.getConfigString("Name"), config.getConfigArray("Style"), config.getConfigString("Style")}
        End Function
    End Class

    <Fact>
    Public Sub ReadsKeyAndArrayFromShippedConfig()
        Dim here = AppDomain.CurrentDomain.BaseDirectory
        Dim web = Path.Combine(Path.GetTempPath(), "ewebeditor-config-test")
        Directory.CreateDirectory(Path.Combine(web, "bin"))
        File.Copy(Path.Combine(here, "..", "..", "eWebEditorServer", "src", "config.asp"), Path.Combine(web, "config.asp"), True)
        For Each dll In {"App.dll", "HtmlShop.Tests.dll"}
            File.Copy(Path.Combine(here, dll), Path.Combine(web, "bin", dll), True)
        Next
        Dim host = CType(Hosting.ApplicationHost.CreateApplicationHost(GetType(HostedConfig), "/ewebeditor", web), HostedConfig)
        Dim result = host.Read()
        Assert.Equal("eWebEditor", result(0))
        Dim styles = CType(result(1), Object())
        Assert.Equal({Nothing, "coolblue", "standard"}, styles)
        ' Of two lines with the same key, the string getter keeps the last.
        Assert.Equal(" (peArr:standard)", result(2))

        ' The same file saved with Windows line endings reads the same.
        File.WriteAllText(Path.Combine(web, "config.asp"), File.ReadAllText(Path.Combine(web, "config.asp")).Replace(vbLf, vbCrLf))
        Dim crlf = host.Read()
        Assert.Equal("eWebEditor", crlf(0))
        Assert.Equal(styles, CType(crlf(1), Object()))
    End Sub
End Class
