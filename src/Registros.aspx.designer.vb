Option Strict On
Option Explicit On


Partial Public Class Registros

    '''<summary>
    '''Control formRegistrosID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents formRegistrosID As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Control ctrHeaderId.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ctrHeaderId As Global.VentasPartner.Ctr_Header

    '''<summary>
    '''Control ctrMenuId.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ctrMenuId As Global.VentasPartner.Ctr_Menuleft

    '''<summary>
    '''Control LnkCalcularID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents LnkCalcularID As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Control LnkNuevo.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents LnkNuevo As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Control LnkGuardar.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents LnkGuardar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Control imgRegID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents imgRegID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Control lst_Meses.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lst_Meses As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control lst_fltrAsesorID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lst_fltrAsesorID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control pnl_filtroReg_ButtonID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents pnl_filtroReg_ButtonID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control btn_filtr_GenerarId.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents btn_filtr_GenerarId As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Control btn_filtr_CanlrId.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents btn_filtr_CanlrId As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Control pnl_GridRegID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents pnl_GridRegID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control txt_MesID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txt_MesID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control GriVw_RegID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents GriVw_RegID As Global.System.Web.UI.WebControls.GridView
End Class
