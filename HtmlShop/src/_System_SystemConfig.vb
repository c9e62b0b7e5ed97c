' Holds a shop's site settings as late-bound public fields and fills them from the HtmlShop_Config
' database table. The constructor captures the current request's web objects and sizes the MsgSet
' grid, then runs the loader. The loader needs HtmlShop_Host_Class_Object to be set first, so a
' caller sets the host and calls HtmlShop_InitIncludeFiles again to get real values.
Imports System.Web
Partial Public Class _System_SystemConfig
    ''' <summary>
    ''' Supplies the connection string through its connstr member, read late-bound when the loader
    ''' runs.
    ''' </summary>
    Public HtmlShop_Host_Class_Object As Object
    Public StyleCss As Object
    Public StylePath As Object
    Public CssFileName As Object
    Public MainColor As Object
    Public MainPic As Object
    Public i As Object
    Public StyleMain As Object
    Public PictureSize As Object
    Public MainWidth As Object
    Public WebName As Object
    Public WebDomain As Object
    Public WebContact As Object
    Public WebLogo As Object
    Public WebBannerHTML As Object
    Public WebNotify As Object
    Public OPTsearch As Object
    Public RegMsg As Object
    Public MemShop As Object
    Public orderbyPRO As Object
    Public RegScore As Object
    Public RecScore As Object
    Public Score2Desposit As Object
    Public DeliveryMin As Object
    Public Score2VIP As Object
    Public DFneedFee As Object
    Public Income2Desposit As Object
    Public RegNeedPass As Object
    Public RegPassTimes As Object
    Public ExitTimes As Object
    Public NewProDate As Object
    Public MailSMTP As Object
    Public MailName As Object
    Public MailPWD As Object
    Public MailSign As Object
    Public MailType As Object
    Public OtherSet As Object
    Public GBookEditTerm As Object
    ''' <summary>
    ''' Grid of 11 rows (0 to 10) by 4 columns (0 to 3), sized in the constructor; the loader picks
    ''' the row from the digits after "MsgSet" in the setting name.
    ''' </summary>
    Public MsgSet As Object(,)
    Public j As Object
    Public MsgSubject As Object
    Public HTMLon As Object
    Dim rs As Object
    Dim conn As Object
    Dim weburl As Object
    Dim temp As Object
    Dim t As Object
    Dim sql As Object
    Dim rs2 As Object
    Dim sql2 As Object
    Dim k As Object
    Dim n As Object
    Dim tempArr As Object
    Dim tempStr As Object
    Dim styleId As Object
    Dim styleFile As Object
    Dim styleFolder As Object
    Dim fso As Object
    Dim fileObj As Object
    Dim fileText As Object
    Dim lineText As Object
    Dim cssText As Object
    Dim mainSet As Object
    Dim memberSet As Object
    Dim mailSet As Object
    Dim otherArr As Object
    Dim msgArr As Object
    Dim regArr As Object
    Dim scoreArr As Object
    Dim deliveryArr As Object
    Dim vipArr As Object
    Dim feeArr As Object
    Dim incomeArr As Object
    Dim passArr As Object
    Dim timeArr As Object
    Dim dateArr As Object
    Dim searchArr As Object
    Dim notifyArr As Object
    Dim bannerArr As Object
    Dim logoArr As Object
    Dim contactArr As Object
    Dim domainArr As Object
    Dim nameArr As Object
    Dim sizeArr As Object
    Dim widthArr As Object
    Dim colorArr As Object
    Dim picArr As Object
    Dim Response As HttpResponse
    Dim Request As HttpRequest
    Dim Application As HttpApplicationState
    Dim Server As HttpServerUtility
    Dim Session As System.Web.SessionState.HttpSessionState

    Sub New()
        '站点自定义栏目设置信息 [配置栏目与其编号对应关系变量数组]
        ReDim MsgSet(10, 3)
        ' Needs an active request, because HttpContext.Current is Nothing outside one and these
        ' reads would then fail.
        Response = HttpContext.Current.Response
        Request = HttpContext.Current.Request
        Application = HttpContext.Current.Application
        Server = HttpContext.Current.Server
        Session = HttpContext.Current.Session
        Call HtmlShop_InitIncludeFiles()
    End Sub

    ''' <summary>
    ''' Loads the shop settings from the table HtmlShop_Config, one row a field; the rows MsgSet0
    ''' to MsgSet10 hold the four parts of MsgSet(i, 0 to 3) separated by "|||". The constructor's
    ''' call, before the host is set, finds no database to read and leaves the fields empty.
    ''' </summary>
    Sub HtmlShop_InitIncludeFiles()
        If HtmlShop_Host_Class_Object Is Nothing Then Exit Sub
        conn = New MySqlConnector.MySqlConnection(HtmlShop_Host_Class_Object.connstr)
        conn.Open()
        sql = New MySqlConnector.MySqlCommand("SELECT Name, Value FROM HtmlShop_Config", conn)
        rs = sql.ExecuteReader()
        Do While rs.Read()
            t = rs("Name")
            temp = rs("Value")
            ' For "MsgSet10", Mid(t, 7) gives "10", so the parts fill row 10. A value with fewer
            ' than four parts leaves the remaining cells unchanged. More than four parts, or a
            ' suffix above 10, raises an out-of-range error.
            If Left(t, 6) = "MsgSet" Then
                tempArr = Split(temp, "|||")
                For j = 0 To UBound(tempArr)
                    MsgSet(CInt(Mid(t, 7)), j) = tempArr(j)
                Next
            Else
                ' Assigns the value to the member whose name equals the row's Name, so table names
                ' must match the field names above. A name that matches no settable member raises
                ' an error and stops the load.
                CallByName(Me, t, CallType.Let, temp)
            End If
        Loop
        rs.Close()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Only drops the reference; the loader has already closed the connection.
    ''' </summary>
    Sub HtmlShop_UnloadIncludeFiles()
        conn = Nothing
    End Sub
End Class
