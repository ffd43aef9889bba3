''' <summary>
''' Left menu with a link to each page of the site.
''' </summary>
Public Class Ctr_Menuleft
    Inherits System.Web.UI.UserControl

End Class
