' Stand-in for the Scripting COM library (scrrun). Functions.[object] creates these classes by
' name and calls nothing on them; the shop's file work goes through System.IO.
Namespace Scripting
    Public Class FileSystemObjectClass
    End Class

    Public Class DictionaryClass
    End Class
End Namespace
