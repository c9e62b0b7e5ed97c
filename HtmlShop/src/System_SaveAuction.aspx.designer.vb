Partial Public Class _System_SaveAuction
End Class
