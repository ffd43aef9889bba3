''' <summary>
''' Footer of the emission entry page.
''' </summary>
Public Class CtrFooter_CargaReg
    Inherits System.Web.UI.UserControl

End Class
