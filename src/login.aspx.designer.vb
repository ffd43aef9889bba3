Option Strict On
Option Explicit On


Partial Public Class Login

    '''<summary>
    '''Control frm_LoginID.
    '''</summary>
    Protected WithEvents frm_LoginID As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Control ctr_headerID.
    '''</summary>
    Protected WithEvents ctr_headerID As Global.VentasPartner.Ctr_Header

    '''<summary>
    '''Control ctr_modalinfoID.
    '''</summary>
    Protected WithEvents ctr_modalinfoID As Global.VentasPartner.ctr_modalinf

    '''<summary>
    '''Control txt_UsuarioID.
    '''</summary>
    Protected WithEvents txt_UsuarioID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control btn_EntrarID.
    '''</summary>
    Protected WithEvents btn_EntrarID As Global.System.Web.UI.HtmlControls.HtmlButton
End Class
