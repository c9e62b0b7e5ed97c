Public Class _System_FunctionMessage

    Public HtmlShop_Host_Class_Object

    Private workObject1 As Object : Private workObject2 As Object : Private workObject3 As Object
    Private workObject4 As Object : Private workObject5 As Object : Private workObject6 As Object
    Private pageResponse As System.Web.HttpResponse
    Private pageRequest As System.Web.HttpRequest
    Private pageApplication As System.Web.HttpApplicationState
    Private pageServer As System.Web.HttpServerUtility
    Private pageSession As System.Web.SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()
        '初始化用到的类，及包含的文件
    End Sub

    Public Sub HtmlShop_UnloadIncludeFiles()
        '注销本页中使用的函数，及文件
    End Sub

    ''' <summary>
    ''' Fills the labels of a message template: {$UserName} the member, {$WebName} and {$WebUrl}
    ''' the shop, {$Date} today.
    ''' </summary>
    Public Function MsgReplaceGlobal(ByRef strSubject, ByRef strUname)
        MsgReplaceGlobal = Replace(Replace(Replace(Replace("" & strSubject, "{$UserName}", strUname), "{$WebName}", HtmlShop_Host_Class_Object.WebName), "{$WebUrl}", HtmlShop_Host_Class_Object.weburl), "{$Date}", Date.Today.ToString("yyyy-MM-dd"))
    End Function

    ''' <summary>
    ''' Leaves a site message for the member strToUname (intType as HtmlShop_Message.mtype).
    ''' </summary>
    Public Function ShopSendMsg(ByRef strToUname, ByRef strTitle, ByRef strSubject, ByRef intType, ByRef strFromName)
        workObject1 = New MySqlConnector.MySqlCommand("INSERT INTO HtmlShop_Message (owner, mtype, title, content, FromName) VALUES (@owner, @mtype, @title, @content, @from)", HtmlShop_Host_Class_Object.conn)
        workObject1.Parameters.AddWithValue("@owner", strToUname)
        workObject1.Parameters.AddWithValue("@mtype", intType)
        workObject1.Parameters.AddWithValue("@title", strTitle)
        workObject1.Parameters.AddWithValue("@content", strSubject)
        workObject1.Parameters.AddWithValue("@from", strFromName)
        ShopSendMsg = workObject1.ExecuteNonQuery() = 1
    End Function

    ''' <summary>
    ''' Sends an e-mail through _System_EMail with the shop's mail settings.
    ''' </summary>
    Public Function ShopSendEmail(ByRef strToEmail, ByRef strTitle, ByRef strSubject)
        workObject2 = New _System_EMail()
        workObject2.HtmlShop_Host_Class_Object = HtmlShop_Host_Class_Object
        workObject2.HtmlShop_InitIncludeFiles()
        workObject2.Jmail(strToEmail, strTitle, strSubject)
        ShopSendEmail = workObject2.errText = ""
    End Function

    ''' <summary>
    ''' Sends the automatic message MsgSet(intMsgID) (MessageSet's events) to the member strToUname
    ''' with strText below its text, when it is on; by e-mail too where it asks for that and the
    ''' member has an address.
    ''' </summary>
    Public Function ShopSendAutoMsg(ByRef intMsgID, ByRef strToUname, ByRef strText)
        Dim msgSet, title, body, cmd, email
        msgSet = HtmlShop_Host_Class_Object.MsgSet
        ShopSendAutoMsg = False
        If msgSet(intMsgID, 0) <> "1" Then Exit Function
        title = MsgReplaceGlobal(msgSet(intMsgID, 1), strToUname)
        body = MsgReplaceGlobal(msgSet(intMsgID, 2), strToUname) & vbCrLf & strText
        ShopSendAutoMsg = ShopSendMsg(strToUname, title, body, 0, HtmlShop_Host_Class_Object.AdminUserName)
        If msgSet(intMsgID, 3) <> "1" Then Exit Function
        cmd = New MySqlConnector.MySqlCommand("SELECT email FROM HtmlShop_User WHERE username=@name", HtmlShop_Host_Class_Object.conn)
        cmd.Parameters.AddWithValue("@name", strToUname)
        email = "" & cmd.ExecuteScalar()
        If email <> "" Then ShopSendEmail(email, title, body)
    End Function

    ''' <summary>
    ''' Create only while an ASP.NET request is running, because HttpContext.Current is Nothing
    ''' otherwise and this constructor throws.
    ''' </summary>
    Public Sub New()

        '声明接口信息 
        pageResponse = System.Web.HttpContext.Current.Response()
        pageRequest = System.Web.HttpContext.Current.Request()
        pageApplication = System.Web.HttpContext.Current.Application()
        pageServer = System.Web.HttpContext.Current.Server()
        ' Session is Nothing when the handler has no session state, so pageSession may hold
        ' Nothing.
        pageSession = System.Web.HttpContext.Current.Session()

    End Sub

End Class
