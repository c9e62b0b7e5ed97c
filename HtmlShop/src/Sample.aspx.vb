' Exports one template as a zip download. Page_Load stores the page in HtmlShop_Host_Class_Object,
' runs HtmlShop_InitIncludeFiles, then HtmlShop_Page_Init. That method looks up the template's
' name from the TemplateID request value, zips the matching folder under ~/Template into a
' temporary file, streams it and deletes it.
Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class _System_TemplateOUT
    Inherits Page

    Public HtmlShop_Host_Class_Object

    Public TemplateID
    Public TemplateName
    Public isOnline
    Public onStyleID

    Public HtmlShop_Action, tempA, tempMsg
    Public skid, sname, act, mdbname, StyleConn
    Public SucMsg, SytavexShopXML
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode


    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub


    ''' <summary>
    ''' Exports the template TemplateID: the files of its folder Template/TemplateName as a zip file
    ''' to download, which System_TemplateIN.aspx imports.
    ''' </summary>
    Public Sub HtmlShop_Page_Init()
        skid = Request("TemplateID")
        If Not IsNumeric(skid) Then MessageError("请选择要导出的模板。")
        OpenConn()
        ' IsNumeric also passes values like 2.5, which CLng rounds to 2 before the lookup.
        sname = GetTabField("HtmlShop_Template", "WHERE TemplateID=" & CLng(skid), "TemplateName")
        CloseConn()
        If sname = "" Then MessageError("模板不存在。")
        StyleConn = Server.MapPath("~/Template/" & sname)
        If Not System.IO.Directory.Exists(StyleConn) Then MessageError("模板 " & sname & " 没有文件夹 Template/" & sname & "。")
        ' CreateFromDirectory throws if the target already exists, so each request gets a fresh
        ' GUID-named file in the temp folder.
        mdbname = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid().ToString() & ".zip")
        System.IO.Compression.ZipFile.CreateFromDirectory(StyleConn, mdbname)
        Response.ContentType = "application/zip"
        Response.AddHeader("Content-Disposition", "attachment; filename=" & Server.UrlPathEncode(sname & ".zip"))
        Response.BinaryWrite(System.IO.File.ReadAllBytes(mdbname))
        ' The whole zip is already in memory, so the file can be removed here. Response.End ends
        ' the request, so anything placed after it would not run.
        System.IO.File.Delete(mdbname)
        Response.End()
    End Sub

End Class
