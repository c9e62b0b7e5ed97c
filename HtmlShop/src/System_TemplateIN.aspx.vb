' Each request writes a page heading, handles a post whose Action is Import, and then writes the
' multipart upload form, so a success message appears above a fresh form. Page_Load sets
' HtmlShop_Host_Class_Object to the page before HtmlShop_InitIncludeFiles hands it to the
' _System_Conn and _System_CheckAdmin helpers, and only then runs HtmlShop_Page_Init. That order
' is required because OpenConn, conn, GetTabField, FormatSQL and MessageError all reach those
' helpers through the forwarding members of _System_TemplateIN.vb.
Partial Public Class _System_TemplateIN
    Inherits System.Web.UI.Page
    Public HtmlShop_Host_Class_Object, TemplateID, TemplateName, isOnline, onStyleID, HtmlShop_Action, tempA, tempMsg, conn1, connstr1, TemplateDB, MDBname, SytavexShopXML, AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode

    Public ASPX_System_Conn As _System_Conn
    Public ASPX_System_CheckAdmin As _System_CheckAdmin

    Public Sub HtmlShop_InitIncludeFiles()
        ' The connection helper is built and initialized before the admin helper. Each helper
        ' receives the host object before its own init runs, so HtmlShop_Host_Class_Object must
        ' already be set when this is called.
        ASPX_System_Conn = New _System_Conn()
        ASPX_System_Conn.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_Conn.HtmlShop_InitIncludeFiles()
        ASPX_System_CheckAdmin = New _System_CheckAdmin()
        ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        Call ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
        Call ASPX_System_Conn.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Conn = Nothing
        Call ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
        ASPX_System_CheckAdmin = Nothing
    End Sub

    Public Shared ReadOnly Property QShopWebCode0
        Get
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property QShopWebCode1
        Get
            Return ""
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HtmlShop_Host_Class_Object = Me
        Call HtmlShop_InitIncludeFiles()
        Call HtmlShop_Page_Init()
    End Sub

    ''' <summary>
    ''' Imports a template from a zip file (as Sample.aspx exports one): its files go into the
    ''' folder Template/TemplateName of the web root and the template is added to HtmlShop_Template,
    ''' not yet in use.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        Dim cmd
        Response.Write("<html><head><meta charset=""utf-8""><title>导入模板</title></head><body><h3>导入模板</h3>")
        If Request.Form("Action") = "Import" Then
            TemplateName = ReplaceConstChar(CStr(Request.Form("TemplateName")))
            MDBname = Request.Files("TemplateFile")
            ' Or and OrElse share one precedence level and group left to right, so this reads
            ' (name empty Or no file) OrElse empty file. When no TemplateFile part is posted, the
            ' left side is True and ContentLength is never read on Nothing.
            If TemplateName = "" Or MDBname Is Nothing OrElse MDBname.ContentLength = 0 Then MessageError("请填写模板名称并选择模板文件。")
            OpenConn()
            If GetTabField("HtmlShop_Template", "WHERE TemplateName='" & FormatSQL(TemplateName) & "'", "TemplateID") <> "" Then CloseConn() : MessageError("模板 " & TemplateName & " 已存在。")
            Try
                ' ZipArchive throws on a stream that is not a valid zip, which sends the request
                ' to the catch branch below.
                TemplateDB = New System.IO.Compression.ZipArchive(MDBname.InputStream)
            Catch
                CloseConn() : MessageError("模板文件不是 zip 文件。")
            End Try
            ' Extraction happens before the INSERT, so an archive that throws here leaves no row
            ' in HtmlShop_Template. ExtractToDirectory creates the Template/TemplateName folder if
            ' it is absent.
            System.IO.Compression.ZipFileExtensions.ExtractToDirectory(TemplateDB, Server.MapPath("~/Template/" & TemplateName))
            ' The INSERT runs on the connection opened by OpenConn, reached through the conn
            ' property. The name is bound as a parameter, and isOnline starts at 0.
            cmd = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Template (TemplateName, isOnline) VALUES (@name, 0)", conn)
            cmd.Parameters.AddWithValue("@name", TemplateName)
            cmd.ExecuteNonQuery()
            CloseConn()
            Response.Write("<p class=""msg"">模板 " & Server.HtmlEncode(TemplateName) & " 已导入。<a href=""Template.aspx"">模板管理</a></p>")
        End If
        Response.Write("<form method=""post"" action=""System_TemplateIN.aspx"" enctype=""multipart/form-data""><input type=""hidden"" name=""Action"" value=""Import"">" & _
            "<p>模板名称：<input name=""TemplateName""></p><p>模板文件（zip）：<input type=""file"" name=""TemplateFile""></p><p><input type=""submit"" value=""导入""></p></form></body></html>")
    End Sub
End Class
