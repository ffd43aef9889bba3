Imports VentasPartner.Constantes

''' <summary>
''' Message box of the pages. Hidden until CargarTextModal is called; it holds no view state, so
''' the next request starts hidden again.
''' </summary>
Public Class ctr_modalinf
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Shows the text with one button. With Modal_Accion.refresh the button reloads the page as a
    ''' fresh GET; with any other action it closes the box.
    ''' </summary>
    Public Sub CargarTextModal(ByVal texto As String, ByVal accion As Integer)
        lbl_TextoModalID.Text = texto
        If accion = Modal_Accion.refresh Then
            btn_ModalID.Attributes("onclick") = "location.href = location.href;"
        Else
            btn_ModalID.Attributes("onclick") = "this.parentNode.style.display = 'none';"
        End If
        pnl_ModalID.Visible = True
    End Sub

End Class
