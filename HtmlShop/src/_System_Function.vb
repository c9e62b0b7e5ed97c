Option Explicit On
''' <summary>
''' Holds the request objects and the three helpers; helper members are Nothing until
''' HtmlShop_InitIncludeFiles runs and again after HtmlShop_UnloadIncludeFiles.
''' </summary>
Public Class _System_Function
    Public HtmlShop_Host_Class_Object 
    Public ASPX_System_Const As _System_Const
    Public ASPX_System_FunctionGlobal As _System_FunctionGlobal
    Public ASPX_System_FunctionSystem As _System_FunctionSystem
    Sub HtmlShop_InitIncludeFiles() 
        ASPX_System_Const = New _System_Const()
        ' Each helper gets the host object before its own init call runs.
        ASPX_System_Const.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_Const.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionGlobal = New _System_FunctionGlobal()
        ASPX_System_FunctionGlobal.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_FunctionGlobal.HtmlShop_InitIncludeFiles()
        ASPX_System_FunctionSystem = New _System_FunctionSystem()
        ASPX_System_FunctionSystem.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        ASPX_System_FunctionSystem.HtmlShop_InitIncludeFiles()
    End Sub
    Sub HtmlShop_UnloadIncludeFiles() 
        ' Calling this before HtmlShop_InitIncludeFiles throws NullReferenceException, because the
        ' helper fields are still Nothing.
        ASPX_System_Const.HtmlShop_UnloadIncludeFiles()
        ASPX_System_Const = Nothing
        ASPX_System_FunctionGlobal.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionGlobal = Nothing
        ASPX_System_FunctionSystem.HtmlShop_UnloadIncludeFiles()
        ASPX_System_FunctionSystem = Nothing
    End Sub
    Private field1 
    Private field2 
    Private field3 
    Private field4 
    Private field5 
    Private field6 
    Private field7 
    Private field8 
    Private field9 
    Private field10 
    Private field11 
    Private field12 
    Private Response As System.Web.HttpResponse
    Private Request As System.Web.HttpRequest
    Private Application As System.Web.HttpApplicationState
    Private Server As System.Web.HttpServerUtility
    Private Session As System.Web.SessionState.HttpSessionState
    Sub New()
        MyBase.New()
        ' Must be constructed during a request; with no current HttpContext this throws. Session
        ' may be Nothing where session state is unavailable.
        Response = System.Web.HttpContext.Current.Response
        Request = System.Web.HttpContext.Current.Request
        Application = System.Web.HttpContext.Current.Application
        Server = System.Web.HttpContext.Current.Server
        Session = System.Web.HttpContext.Current.Session
    End Sub
    Function CheckSytavexHtmlShop() As Object
    End Function
    ''' <summary>
    ''' Valid only while ASPX_System_Const exists, between init and unload.
    ''' </summary>
    Property DEF_FSOname() As Object
        Get
            Return ASPX_System_Const.DEF_FSOname
        End Get
        Set(Value As Object)
            ASPX_System_Const.DEF_FSOname = Value
        End Set
    End Property
    Property weburl() As Object
        Get
            Return ASPX_System_Const.weburl
        End Get
        Set(Value As Object)
            ASPX_System_Const.weburl = Value
        End Set
    End Property
    ''' <summary>
    ''' Arguments stay ByRef, so the helper's changes reach the caller's variables.
    ''' </summary>
    Function GetTabField(ByRef TabName, ByRef StrLimit, ByRef FieldName) 
        Return ASPX_System_FunctionGlobal.GetTabField(TabName,StrLimit,FieldName)        
    End Function
    Function Checkfile(ByRef Filepath)
        Checkfile = System.IO.File.Exists(Filepath) OrElse (InStr(Filepath, ":") = 0 AndAlso System.IO.File.Exists(Server.MapPath(Filepath)))
    End Function
    Function ReadText(ByRef Fileurl, ByRef Charset)
        Dim strPath
        strPath = Server.MapPath(Fileurl)
        ReadText = ""
        If System.IO.File.Exists(strPath) Then ReadText = System.IO.File.ReadAllText(strPath, System.Text.Encoding.GetEncoding(Charset))
    End Function
    ''' <summary>
    ''' Keeps only the letters and digits of a text: "boy!boy!boy!" gives "boyboyboy".
    ''' </summary>
    Function getEnglish(ByRef HtmlShop_Str)
        getEnglish = System.Text.RegularExpressions.Regex.Replace("" & HtmlShop_Str, "[^a-zA-Z0-9]", "")
    End Function
    ''' <summary>
    ''' The first letter of the pinyin of each Chinese character, lowercase ("中国" gives "zg"), found
    ''' by its GB2312 code among the level-1 characters, which are in pinyin order; letters and
    ''' digits are kept, anything else is dropped.
    ''' </summary>
    Function pinyin(ByRef chinese)
        Dim i, strChar, arrByte, intCode, k
        pinyin = ""
        For i = 1 To Len(chinese)
            strChar = Mid(chinese, i, 1)
            arrByte = System.Text.Encoding.GetEncoding("gb2312").GetBytes(strChar)
            If UBound(arrByte) = 1 Then
                intCode = arrByte(0) * 256 + arrByte(1)
                strChar = ""
                For k = 0 To UBound(PinyinFirstCode)
                    If intCode >= PinyinFirstCode(k) And intCode < 55290 Then strChar = Mid("abcdefghjklmnopqrstwxyz", k + 1, 1)
                Next
            End If
            pinyin = pinyin & LCase(getEnglish(strChar))
        Next
    End Function
    ''' <summary>
    ''' The GB2312 code of the first level-1 character whose pinyin starts with a, b, c, d, e, f, g,
    ''' h, j, k, l, m, n, o, p, q, r, s, t, w, x, y, z.
    ''' </summary>
    Private PinyinFirstCode() = {45217, 45253, 45761, 46318, 46826, 47010, 47297, 47614, 48119, 49062, 49324, 49896, 50371, 50614, 50622, 50906, 51387, 51446, 52218, 52698, 52980, 53689, 54481}
    Function ReplaceConstChar(ByRef strChar)
        ReplaceConstChar = System.Text.RegularExpressions.Regex.Replace("" & strChar, "[\\/:*?""<>| ]", "")
    End Function
    Function getFileContents(ByRef strIncludeFile)
        getFileContents = ReadText(strIncludeFile, "utf-8")
    End Function
    Function setFileContents(ByRef strIncludeFile, ByRef text)
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(Server.MapPath(strIncludeFile)))
        setFileContents = Savefile(text, strIncludeFile, "utf-8")
    End Function
    Function opFileExist(ByRef strFilePathName)
        opFileExist = IIf(System.IO.File.Exists(Server.MapPath(strFilePathName)), 1, 0)
    End Function
    Function opPathExist(ByRef strFilePath)
        opPathExist = System.IO.Directory.Exists(Server.MapPath(strFilePath))
    End Function
    Function CreateTxtFile(ByRef strFilePathName)
        System.IO.File.WriteAllText(Server.MapPath(strFilePathName), "")
        CreateTxtFile = True
    End Function
    Function CreateDIR(ByRef LocalPath)
        System.IO.Directory.CreateDirectory(LocalPath)
        CreateDIR = True
    End Function
    ''' <summary>
    ''' The page as text, read as UTF-8 like this site's own pages; "" when it cannot be fetched.
    ''' </summary>
    Function getHTTPPage(ByRef Path)
        On Error Resume Next
        getHTTPPage = ""
        getHTTPPage = BytesToBstr(GetBody(Path), "utf-8")
    End Function
    Function GetBody(ByRef url)
        GetBody = New System.Net.WebClient().DownloadData(url)
    End Function
    Function BytesToBstr(ByRef body, ByRef Cset)
        BytesToBstr = System.Text.Encoding.GetEncoding(Cset).GetString(body)
    End Function
    ''' <summary>
    ''' Saves the fetched bytes unchanged, so the file keeps the page's own encoding.
    ''' </summary>
    Function URLtoHTML(ByRef strPageURL, ByRef strTargetPathFile)
        Dim strPath
        Try
            strPath = Server.MapPath(strTargetPathFile)
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strPath))
            System.IO.File.WriteAllBytes(strPath, GetBody(strPageURL))
            URLtoHTML = True
        Catch
            URLtoHTML = False
        End Try
    End Function
    ''' <summary>
    ''' The paging functions return their HTML; the caller writes it.
    ''' </summary>
    Function ShowPageNav(ByRef pages, ByRef page, ByRef pno, ByRef total, ByRef strlink)
        ShowPageNav = "<div class=""showpage"">共 <b>" & total & "</b> 条 " & PageNavLinks(pages, page, strlink) & " 页次：<b>" & page & "</b>/" & pages & "页 <b>" & pno & "</b>条/页</div>"
    End Function
    Function ShowPageNav1(ByRef intTotalNum, ByRef intPerPageNum, ByRef intCurrentPage, ByRef strLink)
        Dim intPages
        intPages = Int((CLng(intTotalNum) + CLng(intPerPageNum) - 1) / CLng(intPerPageNum))
        If intPages < 1 Then intPages = 1
        ShowPageNav1 = ShowPageNav(intPages, intCurrentPage, intPerPageNum, intTotalNum, strLink)
    End Function
    ''' <summary>
    ''' The current page is Request("page"). ShowTotal and ShowAllPages are "1"/"0" or True/False.
    ''' </summary>
    Function ShowPage(ByRef sfilename, ByRef totalnumber, ByRef MaxPerPage, ByRef ShowTotal, ByRef ShowAllPages, ByRef strUnit)
        Dim intPages, intPage, strUrl, i
        intPages = Int((CLng(totalnumber) + CLng(MaxPerPage) - 1) / CLng(MaxPerPage))
        If intPages < 1 Then intPages = 1
        intPage = 1
        If IsNumeric(Request("page")) Then intPage = CLng(Request("page"))
        If intPage > intPages Then intPage = intPages
        If intPage < 1 Then intPage = 1
        ShowPage = "<div class=""showpage"">"
        If CBool(ShowTotal) Then ShowPage = ShowPage & "共 <b>" & totalnumber & "</b> " & strUnit & " "
        ShowPage = ShowPage & PageNavLinks(intPages, intPage, sfilename) & " 页次：<b>" & intPage & "</b>/" & intPages & "页 <b>" & MaxPerPage & "</b>" & strUnit & "/页"
        If CBool(ShowAllPages) Then
            strUrl = PageUrl(sfilename)
            ShowPage = ShowPage & " 转到：<select name=""page"" onchange=""location.href=this.value"">"
            For i = 1 To intPages
                ShowPage = ShowPage & "<option value=""" & strUrl & i & """" & IIf(i = intPage, " selected", "") & ">第" & i & "页</option>"
            Next
            ShowPage = ShowPage & "</select>"
        End If
        ShowPage = ShowPage & "</div>"
    End Function
    Private Function PageNavLinks(intPages, intPage, strLink)
        Dim strUrl
        strUrl = PageUrl(strLink)
        PageNavLinks = "首页 上一页 "
        If CLng(intPage) > 1 Then PageNavLinks = "<a href=""" & strUrl & "1"">首页</a> <a href=""" & strUrl & (CLng(intPage) - 1) & """>上一页</a> "
        If CLng(intPage) < CLng(intPages) Then
            PageNavLinks = PageNavLinks & "<a href=""" & strUrl & (CLng(intPage) + 1) & """>下一页</a> <a href=""" & strUrl & intPages & """>尾页</a>"
        Else
            PageNavLinks = PageNavLinks & "下一页 尾页"
        End If
    End Function
    ''' <summary>
    ''' strLink with the current query string's other parameters (those strLink lacks) and
    ''' "page=" at the end, ready for the page number.
    ''' </summary>
    Private Function PageUrl(strLink)
        Dim strKey
        PageUrl = "" & strLink
        For Each strKey In Request.QueryString.AllKeys
            If strKey <> "" AndAlso LCase(strKey) <> "page" AndAlso InStr(1, "&" & Mid(PageUrl, InStr(PageUrl, "?") + 1), "&" & strKey & "=", 1) = 0 Then PageUrl = PageUrl & JoinChar(PageUrl) & Server.UrlEncode(strKey) & "=" & Server.UrlEncode(Request.QueryString(strKey))
        Next
        PageUrl = PageUrl & JoinChar(PageUrl) & "page="
    End Function
    Function SelectProClass(ByRef strSname, ByRef intSelectedID, ByRef strDispID0)
        SelectProClass = "<select name=""" & strSname & """ id=""" & strSname & """>"
        If strDispID0 <> "" Then SelectProClass = SelectProClass & "<option value=""0"">" & strDispID0 & "</option>"
        SelectProClass = SelectProClass & ProClassOptions(intSelectedID) & "</select>"
    End Function
    ''' <summary>
    ''' intSelectedID may list several ids, separated by commas.
    ''' </summary>
    Function BatchSelectProClass(ByRef strSname, ByRef intSelectedID)
        BatchSelectProClass = "<select name=""" & strSname & """ id=""" & strSname & """ multiple=""multiple"" size=""10"">" & ProClassOptions(intSelectedID) & "</select>"
    End Function
    Private Function ProClassOptions(intSelectedID)
        Dim cmd, rs
        cmd = New MySqlConnector.MySqlCommand("SELECT classid, ClassName, ParentID, Depth, SortID FROM HtmlShop_Class", HtmlShop_Host_Class_Object.conn)
        rs = New System.Data.DataTable()
        rs.Load(cmd.ExecuteReader())
        ProClassOptions = ProClassTree(rs, 0, "," & Replace("" & intSelectedID, " ", "") & ",")
    End Function
    ''' <summary>
    ''' Options for the children of intParentID, each followed by its own subtree.
    ''' </summary>
    Private Function ProClassTree(rs, intParentID, strSelected)
        Dim row
        ProClassTree = ""
        For Each row In rs.Select("ParentID=" & intParentID, "SortID, classid")
            ProClassTree = ProClassTree & "<option value=""" & row("classid") & """" & IIf(InStr(strSelected, "," & row("classid") & ",") > 0, " selected", "") & ">" & IIf(row("Depth") > 0, Replace(Space(row("Depth") * 2), " ", "&nbsp;") & "├ ", "") & Server.HtmlEncode(row("ClassName")) & "</option>" & ProClassTree(rs, row("classid"), strSelected)
        Next
    End Function
    ''' <summary>
    ''' Each category's ProNum becomes the count of the products in it and in its descendants
    ''' (the categories whose ParentStr lists it).
    ''' </summary>
    Function UpdateClassProNum()
        Dim cmd
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Class c LEFT JOIN (SELECT a.classid, COUNT(*) AS n FROM HtmlShop_Class a JOIN HtmlShop_Class d ON d.classid=a.classid OR FIND_IN_SET(a.classid, d.ParentStr) JOIN HtmlShop_Product p ON p.classid=d.classid GROUP BY a.classid) t ON t.classid=c.classid SET c.ProNum=IFNULL(t.n, 0)", HtmlShop_Host_Class_Object.conn)
        cmd.ExecuteNonQuery()
    End Function
    ''' <summary>
    ''' The back link goes to the referring page, or history.back() when there is none.
    ''' </summary>
    Function ShowActionMsg(ByRef strMsgTitle, ByRef strMsg)
        Dim strBack
        strBack = "javascript:history.back()"
        If Not Request.UrlReferrer Is Nothing Then strBack = Server.HtmlEncode(Request.UrlReferrer.ToString())
        Response.Write("<table width=""400"" border=""0"" align=""center"" cellpadding=""5"" cellspacing=""1"" class=""border""><tr class=""title""><td align=""center""><b>" & strMsgTitle & "</b></td></tr><tr class=""tdbg""><td>" & strMsg & "</td></tr><tr class=""tdbg""><td align=""center""><a href=""" & strBack & """>返回</a></td></tr></table>")
    End Function
    ''' <summary>
    ''' Orders sent (state 3) more than intDays days ago become received (state 4); returns how many.
    ''' </summary>
    Function AutoConfirm(ByRef intDays)
        Dim cmd
        cmd = New MySqlConnector.MySqlCommand("UPDATE HtmlShop_Order SET state=4, DoneTime=NOW() WHERE state=3 AND SendTime < NOW() - INTERVAL @days DAY", HtmlShop_Host_Class_Object.conn)
        cmd.Parameters.AddWithValue("@days", CLng(intDays))
        AutoConfirm = cmd.ExecuteNonQuery()
    End Function
    ''' <summary>
    ''' The character that joins a parameter to strUrl: "?", "&", or "" where it ends with one.
    ''' </summary>
    Function JoinChar(ByRef strUrl)
        If Right(strUrl, 1) = "?" Or Right(strUrl, 1) = "&" Then
            JoinChar = ""
        ElseIf InStr(strUrl, "?") > 0 Then
            JoinChar = "&"
        Else
            JoinChar = "?"
        End If
    End Function
    Function Savefile(ByRef File_Body, ByRef File_Name, ByRef Cset)
        System.IO.File.WriteAllText(Server.MapPath(File_Name), File_Body, System.Text.Encoding.GetEncoding(Cset))
        Savefile = True
    End Function
    ''' <summary>
    ''' Writes the error box and ends the response; the back link keeps what the user typed.
    ''' </summary>
    Function MessageError(ByRef ErrorContent)
        Response.Write("<table width=""400"" border=""0"" align=""center"" cellpadding=""5"" cellspacing=""1"" class=""border""><tr class=""title""><td align=""center""><b>错误信息</b></td></tr><tr class=""tdbg""><td><b>产生错误的可能原因：</b><br />" & ErrorContent & "</td></tr><tr class=""tdbg""><td align=""center""><a href=""javascript:history.back()"">返回</a></td></tr></table>")
        Response.End()
    End Function
    Function ReplaceBadChar(ByRef strChar)
        ReplaceBadChar = System.Text.RegularExpressions.Regex.Replace("" & strChar, "['"";<>%*?\\&()=,\x00]", "")
    End Function
End Class
