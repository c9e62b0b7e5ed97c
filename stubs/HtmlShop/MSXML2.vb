' Stand-in for the MSXML2 COM library. Functions.[object] creates these classes by name and
' calls nothing on them; the shop fetches pages through System.Net and writes XML as text.
Namespace MSXML2
    Public Class DOMDocumentClass
    End Class

    Public Class FreeThreadedDOMDocumentClass
    End Class

    Public Class FreeThreadedDOMDocument30Class
    End Class

    Public Class XSLTemplate30Class
    End Class

    Public Class ServerXMLHTTPClass
    End Class

    Public Class ServerXMLHTTP30Class
    End Class
End Namespace
