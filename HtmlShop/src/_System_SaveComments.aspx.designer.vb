Partial Public Class _System_SaveComments
End Class
