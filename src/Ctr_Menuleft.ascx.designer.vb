Option Strict On
Option Explicit On


Partial Public Class Ctr_Menuleft
End Class
