''' <summary>
''' Web page whose load handler does nothing; it holds no other logic.
''' </summary>
Public Class Test
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
