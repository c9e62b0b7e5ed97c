Option Strict On
Option Explicit On


Partial Public Class _System_AuctionEdit
End Class
