Option Strict On
Option Explicit On


Partial Public Class _System_UserMessage
End Class
