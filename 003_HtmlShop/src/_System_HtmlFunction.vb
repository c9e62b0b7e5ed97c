Public Class _System_HtmlFunction
    ''' <summary>
    ''' Must be set before OpenConn, CloseConn or htmll, which call it late-bound.
    ''' </summary>
    Public HtmlShop_Host_Class_Object
    Public Sub HtmlShop_InitIncludeFiles()
End Sub
Public Sub HtmlShop_UnloadIncludeFiles()
End Sub
    Dim LngDBCurrentMode, ConnType, DataConn, DBConnStr
    Dim looknewspage, setpages, exportword, lookpage, setclass, NewsUpDate, CurUploadFiles, SearchPara
    Dim NewFolder, DynamicPara1, DynamicPara2, DownFilePath, PnoNews, PnoClass, NewProHtmlName, HTMLName, OtherHtmlName, CssCodeName, CssTextName, CssEnText, CssNumText, PageWord, CssWord, WriteText, ProductFolder, SeoNewsFolder, SeoClassFolder, SeoImagesFolder, ClassID, ClassSeoOK, ClassSeoReindex, ClassSeoContent, ClassSeoTitle, ClassSeoBq, ClassSeoEditor, ClassSeoFolder, weburl, conn, rs, sql, fso, WFObj

    Dim Response As System.Web.HttpResponse
    Dim request As System.Web.HttpRequest
    Dim Application As System.Web.HttpApplicationState
    Dim Server As System.Web.HttpServerUtility
    Dim Session As System.Web.SessionState.HttpSessionState

    ''' <summary>
    ''' Captures the current request's objects, so this must be constructed while a request is being
    ''' handled; outside a request HttpContext.Current is Nothing and this throws.
    ''' </summary>
    Public Sub New()
        Response = System.Web.HttpContext.Current.Response
        request = System.Web.HttpContext.Current.Request
        Application = System.Web.HttpContext.Current.Application
        Server = System.Web.HttpContext.Current.Server
        ' Session is Nothing when session state is disabled for the page, and the assignment does
        ' not fail.
        Session = System.Web.HttpContext.Current.Session
    End Sub

    Public Sub OpenConn()
        HtmlShop_Host_Class_Object.OpenConn
    End Sub
    Public Sub CloseConn()
        HtmlShop_Host_Class_Object.CloseConn
    End Sub
    Public  Function htmll(ByRef mulu, ByRef htmlmulu, ByRef FileName, ByRef filefrom, ByRef vena, ByRef venb, ByRef venc, ByRef vend)
        htmll = HtmlShop_Host_Class_Object.[htmll](mulu, htmlmulu, FileName, filefrom, vena, venb, venc, vend)
    End Function

End Class
