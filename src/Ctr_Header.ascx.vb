''' <summary>
''' Page header shared by the site's pages.
''' </summary>
Public Class Ctr_Header
    Inherits System.Web.UI.UserControl

End Class
