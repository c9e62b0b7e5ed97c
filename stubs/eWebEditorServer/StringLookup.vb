' Stand-in for StringTable.StringLookup, the hidden string table of upload.aspx.vb.
' The real table is not part of this project. This stand-in only lets the page compile and
' run: it decodes nothing and gives an empty string for every index.
Namespace StringTable
    Public Class StringLookup
        Public Shared Function TNLcrSFTa(ByVal index As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
