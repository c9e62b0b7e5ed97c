Option Strict On
Option Explicit On


Partial Public Class _System_MessageSet
End Class
