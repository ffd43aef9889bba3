Option Strict On
Option Explicit On


Partial Public Class Ctr_Header
End Class
