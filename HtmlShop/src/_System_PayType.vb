Public Class _System_PayType
  Public HtmlShop_Host_Class_Object As Object
  Public StrInKind() As Object
  Public StrOutKind() As Object
  'class object
    Private FsoObj2Y As Object, ScObjSY As Object
    Private RspVarY As System.Web.HttpResponse
    Private ReqVarY As System.Web.HttpRequest
    Private AppVarY As System.Web.HttpApplicationState
    Private SrvVarY As System.Web.HttpServerUtility
    Private SesVarY As System.Web.SessionState.HttpSessionState

  ''' <summary>
  ''' The kinds of the account log (HtmlShop_InOut.kind): StrInKind for what goes in, StrOutKind for
  ''' what goes out.
  ''' </summary>
  Public Sub HtmlShop_InitIncludeFiles()
    ' Split returns a zero-based array, so 管理员调整 is index 0 and 其它 is index 5; it replaces the
    ' 11-slot array made in New.
    StrInKind = Split("管理员调整|银行汇款|在线支付|充值卡|订单退款|其它", "|")
    ' Five out kinds, indexed 0 to 4.
    StrOutKind = Split("管理员调整|提现|订单支付|扣款|其它", "|")
  End Sub
  Public Sub HtmlShop_UnloadIncludeFiles()
    
  End Sub
  Public Sub New()
    If TRUE = TRUE then
      ' Both arrays start with 11 empty slots (0 to 10) until HtmlShop_InitIncludeFiles replaces
      ' them.
      ReDim StrInKind(10)
      ReDim StrOutKind(10)
    end if
    ' The request-scoped objects are taken from HttpContext.Current once, so the class must be
    ' created during a request.
    RspVarY = System.Web.HttpContext.Current.Response
    ReqVarY = System.Web.HttpContext.Current.Request
    AppVarY = System.Web.HttpContext.Current.Application
    SrvVarY = System.Web.HttpContext.Current.Server
    SesVarY = System.Web.HttpContext.Current.Session
    
  End Sub
End Class
