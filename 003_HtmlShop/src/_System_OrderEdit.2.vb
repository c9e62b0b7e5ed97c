Partial Public Class _System_OrderEdit
    

End Class
