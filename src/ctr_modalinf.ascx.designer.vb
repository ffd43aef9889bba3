Option Strict On
Option Explicit On


Partial Public Class ctr_modalinf

    '''<summary>
    '''Control pnl_ModalID.
    '''</summary>
    Protected WithEvents pnl_ModalID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control lbl_TextoModalID.
    '''</summary>
    Protected WithEvents lbl_TextoModalID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control btn_ModalID.
    '''</summary>
    Protected WithEvents btn_ModalID As Global.System.Web.UI.HtmlControls.HtmlButton
End Class
