Imports VentasPartner.Constantes

''' <summary>
''' Stand-in for the company's sign-in, which can't be had here: it asks for the user's name, with no
''' password, and opens the session that the pages check (Login and Nombre_User).
''' </summary>
Public Class Login
    Inherits System.Web.UI.Page

    Private Sub btn_EntrarID_ServerClick(sender As Object, e As EventArgs) Handles btn_EntrarID.ServerClick
        Dim nombre As String = txt_UsuarioID.Value.Trim
        If nombre = "" Then
            ctr_modalinfoID.CargarTextModal("Debe ingresar el nombre de usuario.", Modal_Accion.ok)
        Else
            Session("Login") = True
            Session("Nombre_User") = nombre
            Response.Redirect("cargaEmisiones.aspx")
        End If
    End Sub

End Class
