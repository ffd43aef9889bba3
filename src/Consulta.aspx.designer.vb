Partial Public Class Consulta

    '''<summary>
    '''frm_ConsultaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents frm_ConsultaID As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''ctr_headerID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctr_headerID As Global.VentasPartner.Ctr_Header

    '''<summary>
    '''ctr_menuleftID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctr_menuleftID As Global.VentasPartner.Ctr_Menuleft

    '''<summary>
    '''ctr_modalinfoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctr_modalinfoID As Global.VentasPartner.ctr_modalinf

    '''<summary>
    '''lst_corpID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_corpID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lst_LaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_LaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lst_asesorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_asesorID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lst_fecEmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_fecEmsnID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btn_ConslID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_ConslID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''btn_RefrsID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_RefrsID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''pnl_infoConsultaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnl_infoConsultaID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lbl_CantidadTKTID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_CantidadTKTID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbl_fechaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_fechaID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbl_TarifaNetaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_TarifaNetaID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbl_TarifaFullID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_TarifaFullID As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnl_PageContentID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnl_PageContentID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Grdvw_consultaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Grdvw_consultaID As Global.System.Web.UI.WebControls.GridView
End Class
