' Renders a colour dropdown as an HTML string for the current web request. The constructor
' captures the request's ASP.NET objects, so the class must be created while a request is running.
' SelectColor then builds the markup from a fixed list of colours.
Option Strict Off
Option Explicit On 


Imports System.Web

Public Class _System_Color

    Public HtmlShop_Host_Class_Object

    Dim Response As HttpResponse
    Dim Request As HttpRequest
    Dim Application As HttpApplicationState
    Dim Server As HttpServerUtility
    Dim Session As SessionState.HttpSessionState

    Public Sub HtmlShop_InitIncludeFiles()
    End Sub
    Public Sub HtmlShop_UnloadIncludeFiles()
    End Sub


    Public Sub New()

        ' HttpContext.Current is Nothing outside a request, and the following lines would then
        ' throw.
        Dim HttpContext_Current = HttpContext.Current

        Response = HttpContext_Current.Response
        Request = HttpContext_Current.Request
        Application = HttpContext_Current.Application
        Server = HttpContext_Current.Server
        Session = HttpContext_Current.Session
    End Sub

    ''' <summary>
    ''' The title colours as a select named strName, strColor selected ("" is the page's own colour).
    ''' </summary>
    Public Function SelectColor(ByVal strName, ByVal strColor)
        Dim colors, k
        ' The entries alternate value then label, and the first value is empty.
        colors = Split("|默认|#FF0000|红色|#0000FF|蓝色|#008000|绿色|#FF6600|橙色|#800080|紫色|#000000|黑色", "|")
        SelectColor = "<select name=""" & strName & """>"
        ' Stepping by 2 reads each value at k and its label at k+1.
        For k = 0 To UBound(colors) Step 2
            ' With strColor "#0000FF", the third option is marked selected. The match is an exact
            ' string comparison, so "#0000ff" selects nothing.
            SelectColor = SelectColor & "<option value=""" & colors(k) & """ style=""color:" & colors(k) & """" & IIf(colors(k) = strColor, " selected", "") & ">" & colors(k + 1) & "</option>"
        Next
        SelectColor = SelectColor & "</select>"
    End Function

End Class
