Imports System.Xml.XPath
Imports System.Data.SqlClient
Imports System.Web.HttpContext
Imports System.Web.HttpRequest
Imports System.Web.HttpResponse
Imports System.Web.SessionState
Imports System.Web.HttpServerUtility
Imports System.Web.UI
Imports System.Web

Public Class _System_HtmlConfig
        Public HtmlShop_Host_Class_Object
        
        Private Members_Access As Object
        
        Private Members_Login_Failure As Object
        
        Private AdminUserFlag As Object
        
        Private AdminLoginInfo As Object
        
        Private AdminTitleImage As Object
        
        Private WebUrl As Object
        
        Private ReqForm As Object
        
        Public ASPX_System_CheckAdmin As _System_CheckAdmin
        
        Private Response As HttpResponse
        
        Private Request As HttpRequest
        
        Private Application As HttpApplicationState
        
        Private Server As HttpServerUtility
        
        Private Session As HttpSessionState
        
        Public Sub HtmlShop_InitIncludeFiles()
            ASPX_System_CheckAdmin = New _System_CheckAdmin
            ' Set before the child's init so that call already sees the host. Later changes to
            ' this field do not reach the child.
            ASPX_System_CheckAdmin.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
            ASPX_System_CheckAdmin.HtmlShop_InitIncludeFiles()
        End Sub
        
        Public Sub HtmlShop_UnloadIncludeFiles()
            ' Needs a prior HtmlShop_InitIncludeFiles, or the field is Nothing and this throws.
            ASPX_System_CheckAdmin.HtmlShop_UnloadIncludeFiles()
            ASPX_System_CheckAdmin = Nothing
        End Sub

        ''' <summary>
        ''' Captures the current request's objects once. Construct only during a request:
        ''' HttpContext.Current is Nothing otherwise and this throws. Session stays Nothing where
        ''' session state is unavailable.
        ''' </summary>
        Public Sub New()
            Response = System.Web.HttpContext.Current.Response
            Request = System.Web.HttpContext.Current.Request
            Application = System.Web.HttpContext.Current.Application
            Server = System.Web.HttpContext.Current.Server
            Session = System.Web.HttpContext.Current.Session
        End Sub

        ''' <summary>
        ''' Fetches the page filefrom, in the folder mulu under the site URL (weburl), with the query
        ''' vena=venb and venc=vend where vena and venc are given, and writes it (URLtoHTML) as
        ''' FileName in the folder htmlmulu of the web root. mulu and htmlmulu are "" or end in "/".
        ''' True when the file was written.
        ''' </summary>
        Public Function htmll(ByRef mulu, ByRef htmlmulu, ByRef FileName, ByRef filefrom, ByRef vena, ByRef venb, ByRef venc, ByRef vend)
            WebUrl = HtmlShop_Host_Class_Object.weburl & "/" & mulu & filefrom
            If vena <> "" Then WebUrl = WebUrl & "?" & vena & "=" & Server.UrlEncode(venb)
            If venc <> "" Then WebUrl = WebUrl & "&" & venc & "=" & Server.UrlEncode(vend)
            CreateFolder(htmlmulu)
            htmll = HtmlShop_Host_Class_Object.URLtoHTML(WebUrl, "~/" & htmlmulu & FileName)
        End Function

        ''' <summary>
        ''' Makes the folder FolderName (with its parents) in the web root, where it is missing.
        ''' </summary>
        Public Function CreateFolder(ByRef FolderName)
            System.IO.Directory.CreateDirectory(Server.MapPath("~/" & FolderName))
            CreateFolder = True
        End Function
    End Class
