Public Class _System_SetCookies
Public HtmlShop_Host_Class_Object As Object
#Region "HtmlShop_Include_Page"
Public Const QShopWebCode0 As String = "!$%()-./0123456789;<=>@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"
Public Const QShopWebCode1 As String = "01234MNOPQRopqrstuvSTUVWXYZ[\]^_`abcdefg!$%()-./hijklmnwxyz{|}~56789;<=>@ABCDEFGHIJKL"

Public MyHost
Public DEF_shopCookies
Public DEF_CartCookies
Public DEF_shopsession
Public DEF_CommendCookies
Public DEF_HitCookies
Public DEF_POPerCookies
Public DEF_BrowseCookies
Public servName
Public Csbefore
Public DEF_AdminCookies
Public DEF_Adminsession
Public DEF_Adminrank
Public DEF_tempCookies
Private tempValue1
Private tempValue2
Private tempValue3
Private tempValue4
Private tempValue5
Private tempValue6
Private tempValue7
Private tempValue8
Private tempValue9
Private tempValue10
Private tempValue11
Private tempValue12
Private httpResponse As Web.HttpResponse
Private httpRequest As Web.HttpRequest
Private httpApplication As Web.HttpApplicationState
Private httpServer As Web.HttpServerUtility
Private httpSession As Web.SessionState.HttpSessionState
''' <summary>
''' The names of the shop's cookies and session values, all under the prefix Csbefore.
''' </summary>
Sub HtmlShop_InitIncludeFiles()
' servName and MyHost both take the host name of the current request's URL through
' HttpContext.Current, so this sub needs a request in progress when it runs.
servName = System.Web.HttpContext.Current.Request.Url.Host
MyHost = servName
' Each DEF_ name is Csbefore joined to a suffix, so changing this prefix renames all of them at
' once; for example "HtmlShop_" & "Cart" gives "HtmlShop_Cart".
Csbefore = "HtmlShop_"
DEF_shopCookies = Csbefore & "Shop"
DEF_CartCookies = Csbefore & "Cart"
DEF_shopsession = Csbefore & "ShopSession"
DEF_CommendCookies = Csbefore & "Commend"
DEF_HitCookies = Csbefore & "Hit"
DEF_POPerCookies = Csbefore & "POPer"
DEF_BrowseCookies = Csbefore & "Browse"
DEF_AdminCookies = Csbefore & "Admin"
DEF_Adminsession = Csbefore & "AdminSession"
DEF_Adminrank = Csbefore & "AdminRank"
DEF_tempCookies = Csbefore & "Temp"
End Sub
Sub HtmlShop_UnloadIncludeFiles()
End Sub

''' <summary>
''' The constructor fills in the names first and then keeps the current request's Response, Request,
''' Application, Server and Session objects in private fields. An instance therefore has to be
''' created during a request, and those fields stay tied to that request.
''' </summary>
Sub New()
HtmlShop_InitIncludeFiles
httpResponse = System.Web.HttpContext.Current.Response
httpRequest = System.Web.HttpContext.Current.Request
httpApplication = System.Web.HttpContext.Current.Application
httpServer = System.Web.HttpContext.Current.Server
httpSession = System.Web.HttpContext.Current.Session
End Sub
#End Region

End Class
