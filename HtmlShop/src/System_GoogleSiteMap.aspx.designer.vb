Partial Public Class _System_GoogleSiteMap
End Class
