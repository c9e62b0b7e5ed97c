Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class _System_TemplateOUT
    Inherits Page

    ''' <summary>
    ''' Untyped, so it holds Object. HtmlShop_InitIncludeFiles copies whatever it holds into both
    ''' helpers.
    ''' </summary>
    Public HtmlShop_Host_Class_Object

    Public TemplateID
    Public TemplateName
    Public isOnline
    Public onStyleID

    Public HtmlShop_Action, tempA, tempMsg
    Public skid, sname, act, mdbname, StyleConn
    Public SucMsg, SytavexShopXML
    Public AdminUserName, AdminLoginCount, AdminUserFlag, AdminLoginCode


    ''' <summary>
    ''' Order matters here. The host is set first so that HtmlShop_InitIncludeFiles can copy it into
    ''' the helpers, and HtmlShop_Page_Init runs last so it can already use the forwarded members.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlShop_Host_Class_Object = Me
        HtmlShop_InitIncludeFiles()
        HtmlShop_Page_Init()
    End Sub


End Class
