' Stand-in for the ADODB COM library (ADO), which this host does not have.
' Functions.[object] creates these two classes by name and calls nothing on them; the shop
' itself reaches its database through MySqlConnector (see _System_Conn.OpenConn).
Namespace ADODB
    Public Class ConnectionClass
    End Class

    Public Class RecordsetClass
    End Class
End Namespace
