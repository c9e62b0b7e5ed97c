Partial Public Class _System_SetSite
End Class
