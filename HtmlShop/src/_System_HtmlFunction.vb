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

    ''' <summary>
    ''' The home page: index.aspx under the site URL, written as HomePage in the web root.
    ''' </summary>
    Public Sub IndexHtml()
        WriteHtml("", HtmlShop_Host_Class_Object.HomePage, "index.aspx", "", "")
    End Sub

    ''' <summary>
    ''' The pages of all the shown products.
    ''' </summary>
    Public Sub ProductHtml()
        ProductIDHtml(0)
    End Sub

    ''' <summary>
    ''' The pages of the shown products (Hide 0) of category HtmlClassID and its subcategories (0:
    ''' all): product.aspx?id=pro_id, written as ProductFolder/pro_id + HTMLname.
    ''' </summary>
    Public Sub ProductIDHtml(ByRef HtmlClassID)
        RowsHtml("SELECT pro_id FROM HtmlShop_Product WHERE Hide=0 AND FIND_IN_SET(classid, @id) ORDER BY pro_id", HtmlShop_Host_Class_Object.GetAllSortID(HtmlClassID), HtmlShop_Host_Class_Object.ProductFolder, "", "product.aspx", "id")
    End Sub

    ''' <summary>
    ''' The pages of all product categories.
    ''' </summary>
    Public Sub ProductCategoryHtml()
        RowsHtml("SELECT classid FROM HtmlShop_Class ORDER BY classid", "", HtmlShop_Host_Class_Object.ClassSeoFolder, "", "class.aspx", "classid")
    End Sub

    ''' <summary>
    ''' The page of product category HtmlClassID: class.aspx?classid=HtmlClassID, written as
    ''' ClassSeoFolder/classid + HTMLname.
    ''' </summary>
    Public Sub ProductCategoryIDHtml(ByRef HtmlClassID)
        RowsHtml("SELECT classid FROM HtmlShop_Class WHERE classid=@id", HtmlClassID, HtmlShop_Host_Class_Object.ClassSeoFolder, "", "class.aspx", "classid")
    End Sub

    ''' <summary>
    ''' The pages of all news: news.aspx?newsid=newsid, written as NewFolder/NewProHtmlName +
    ''' newsid + HTMLname.
    ''' </summary>
    Public Sub NewsHtml()
        RowsHtml("SELECT newsid FROM HtmlShop_News ORDER BY newsid", "", HtmlShop_Host_Class_Object.NewFolder, HtmlShop_Host_Class_Object.NewProHtmlName, "news.aspx", "newsid")
    End Sub

    ''' <summary>
    ''' The pages of all news categories: newsclass.aspx?classid=classid, written as
    ''' NewFolder/class + classid + HTMLname.
    ''' </summary>
    Public Sub NewsCategoryHtml()
        RowsHtml("SELECT classid FROM HtmlShop_NewsClass ORDER BY classid", "", HtmlShop_Host_Class_Object.NewFolder, "class", "newsclass.aspx", "classid")
    End Sub

    ''' <summary>
    ''' For each id the query (its parameter @id) gives: the page strPage?strName=id, written as
    ''' strFolder/strPrefix + id + HTMLname.
    ''' </summary>
    Private Sub RowsHtml(ByVal strSql, ByVal strId, ByVal strFolder, ByVal strPrefix, ByVal strPage, ByVal strName)
        sql = New MySqlConnector.MySqlCommand(CStr(strSql), HtmlShop_Host_Class_Object.conn)
        sql.Parameters.AddWithValue("@id", strId)
        rs = New System.Data.DataTable()
        rs.Load(sql.ExecuteReader())
        HTMLName = HtmlShop_Host_Class_Object.HTMLname
        For Each ClassID In rs.Rows
            WriteHtml(strFolder & "/", strPrefix & ClassID(0) & HTMLName, strPage, strName, ClassID(0))
        Next
    End Sub

    ''' <summary>
    ''' Writes one page through htmll and tells whether it was written.
    ''' </summary>
    Private Sub WriteHtml(ByVal strFolder, ByVal strFile, ByVal strPage, ByVal strName, ByVal strValue)
        If htmll("", strFolder, strFile, strPage, strName, strValue, "", "") Then
            Response.Write(strFolder & strFile & " 生成成功<br>")
        Else
            Response.Write(strFolder & strFile & " 生成失败<br>")
        End If
    End Sub

End Class
