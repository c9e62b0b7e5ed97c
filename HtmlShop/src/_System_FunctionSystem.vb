''' <summary>
''' Wraps the ASP.NET request objects captured at construction and offers an auction-bid lookup plus
''' an error-suppressing response write. GetAuctionRec needs HtmlShop_Host_Class_Object set first,
''' because its conn supplies the MySQL connection.
''' </summary>
Public Class _System_FunctionSystem

' --- [HtmlShop] ---------------------------------------------------------------------------

Public HtmlShop_Host_Class_Object

Private oContext
Private Arguments
Private Response As Web.HttpResponse
Private request As Web.HttpRequest
Private Application As Web.HttpApplicationState
Private Server As Web.HttpServerUtility
Private Session As Web.SessionState.HttpSessionState

Public Sub HtmlShop_InitIncludeFiles()

End Sub

Sub HtmlShop_UnloadIncludeFiles()

End Sub
' ------------------------------------------------------------------------------------------

Public Sub New()
    ' HttpContext.Current is read only here, so the object must be created during a request and
    ' keeps that request's objects.
    Response = Web.HttpContext.Current.Response
    Request = Web.HttpContext.Current.Request
    Application = Web.HttpContext.Current.Application
    Server = Web.HttpContext.Current.Server
    Session = Web.HttpContext.Current.Session
End Sub

''' <summary>
''' The latest intNum bids of auction intAid, highest first, as a DataTable (aid, username,
''' Price, AddTime).
''' </summary>
Public Function GetAuctionRec(ByRef intAid, ByRef intNum)
    Dim cmd, rs
    ' Among equal prices the higher id comes first, so a tied later row leads.
    cmd = New MySqlConnector.MySqlCommand("SELECT aid, username, Price, AddTime FROM HtmlShop_AuctionRec WHERE aid=@aid ORDER BY Price DESC, id DESC LIMIT @num", HtmlShop_Host_Class_Object.conn)
    cmd.Parameters.AddWithValue("@aid", CLng(intAid))
    cmd.Parameters.AddWithValue("@num", CLng(intNum))
    rs = New System.Data.DataTable()
    rs.Load(cmd.ExecuteReader())
    GetAuctionRec = rs
End Function

Sub Response_Write(msg)
' Errors from Write are swallowed, so a failed write raises nothing.
On Error Resume Next
    Response.Write(msg)
End Sub

End Class
