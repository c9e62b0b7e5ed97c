' Stand-ins for the hidden-string lookups that some pages read (unYipFjJOYb2DLFemu, SytavexCode,
' HtmlShop_Runtime, app, id_Code). The real lookups are not part of this project. These only
' let the pages compile and run: they decode nothing and give an empty string for every key.
Namespace Global.unYipFjJOYb2DLFemu
    Public Class AbI1Nm8smgGEa9cYtC
        Public Shared Function Sr4ldFaOhW(ByVal key As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Namespace Global.SytavexCode
    Public Class HtmlShopCode
        Public Shared Function DecodeString(ByVal key As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Namespace Global
    Public Class HtmlShop_Runtime
        Public Shared Function Data(ByVal key As String) As String
            Return ""
        End Function
    End Class

    Public Class app
        Public Shared ReadOnly Public_Const_QShopWebCode0 As String = ""
        Public Shared ReadOnly Public_Const_QShopWebCode1 As String = ""
    End Class

    Public Class id_Code
        Public Shared ReadOnly Instance As New id_Code
        Public Function getArrayID(ByVal key As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
