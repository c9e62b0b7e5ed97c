Public Class _System_MD5
    Public HtmlShop_Host_Class_Object
    Public Const BITS_TO_A_BYTE = 8
    Public Const BYTES_TO_A_WORD = 4
    ''' <summary>
    ''' Equals BITS_TO_A_BYTE times BYTES_TO_A_WORD, 8 * 4.
    ''' </summary>
    Public Const BITS_TO_A_WORD = 32
    ''' <summary>
    ''' A bound of 30 gives 31 slots, indices 0 through 30.
    ''' </summary>
    Public m_lOnBits(30) As Object
    Public m_l2Power(30) As Object
#Region "VB to C# defines"
    Dim b3771 As Object
    Dim b3772 As Object
    Dim Response As System.Web.HttpResponse
    Dim Request As System.Web.HttpRequest
    Dim Application As System.Web.HttpApplicationState
    Dim Server As System.Web.HttpServerUtility
    Dim Session As System.Web.SessionState.HttpSessionState
#End Region
#Region "HtmShop Base Methods"
#Region "HtmlShop Method InitIncludeFiles"
	Sub HtmlShop_InitIncludeFiles()
	End Sub
#End Region
#Region "HtmlShop Method UnloadIncludeFiles"
	Sub HtmlShop_UnloadIncludeFiles()
	End Sub
#End Region
#End Region

    ''' <summary>
    ''' Only construct during a web request: HttpContext.Current is Nothing otherwise, so this
    ''' throws. Session stays Nothing when the handler has no session state.
    ''' </summary>
    Sub New()
		Response = System.Web.HttpContext.Current.Response
		Request = System.Web.HttpContext.Current.Request
		Application = System.Web.HttpContext.Current.Application
		Server = System.Web.HttpContext.Current.Server
		Session = System.Web.HttpContext.Current.Session
    End Sub

End Class
