Option Strict On
Option Explicit On


Partial Public Class CtrFooter_CargaReg
End Class
