Option Strict On
Option Explicit On


Partial Public Class CargarEmisiones

    '''<summary>
    '''formCargarEmsnesID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents formCargarEmsnesID As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''pnl_OverlayInfoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnl_OverlayInfoID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lnkOverlay_closeID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkOverlay_closeID As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''img_CloseOverlayID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_CloseOverlayID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtOverlay_tituloID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtOverlay_tituloID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txt_DescrTitulo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_DescrTitulo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''pnl_OverlayMontoPorcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnl_OverlayMontoPorcID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txt_MontoPorcNuevoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_MontoPorcNuevoID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ctrHeaderId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrHeaderId As Global.VentasPartner.Ctr_Header

    '''<summary>
    '''ctrMenuId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrMenuId As Global.VentasPartner.Ctr_Menuleft

    '''<summary>
    '''LnkCalcularID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LnkCalcularID As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''LnkNuevo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LnkNuevo As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''LnkGuardar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LnkGuardar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''content_DatosGeneralID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents content_DatosGeneralID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''pnltitulo_GeneralID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnltitulo_GeneralID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''pnlcarga_generalID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlcarga_generalID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtPax_GnralID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPax_GnralID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''RbTipoCorpID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RbTipoCorpID As Global.System.Web.UI.WebControls.RadioButtonList

    '''<summary>
    '''Lst_TipoFreeID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_TipoFreeID As Global.System.Web.UI.WebControls.ListItem

    '''<summary>
    '''Lst_TipoCorpID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_TipoCorpID As Global.System.Web.UI.WebControls.ListItem

    '''<summary>
    '''Lst_TipoV99 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_TipoV99 As Global.System.Web.UI.WebControls.ListItem

    '''<summary>
    '''Lst_corporativaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_corporativaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Lst_FreelanceID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_FreelanceID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtruta_GnrlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtruta_GnrlID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Lst_LaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_LaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtTkt_GnrlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTkt_GnrlID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFecEmsn_GnrlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFecEmsn_GnrlID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Imgbtn_CalndrFecEmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Imgbtn_CalndrFecEmsnID As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Calndr_fecEmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Calndr_fecEmsnID As Global.System.Web.UI.WebControls.Calendar

    '''<summary>
    '''txtKpID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtKpID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtAssrNoSeguroID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAssrNoSeguroID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_AsesorVntSgrsID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_AsesorVntSgrsID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''lst_AgenciaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_AgenciaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtTarifaNt_ParnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTarifaNt_ParnID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTarifaFull_ParnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTarifaFull_ParnID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFeeTotalPaxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeTotalPaxID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFeeQvID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeQvID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_PcQvID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_PcQvID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtFeeNoQvID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeNoQvID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_PcNoQvID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_PcNoQvID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtPc_CmsnTfaNtMontoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPc_CmsnTfaNtMontoID As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''txt8porc_CmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt8porc_CmsnID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_Pc8ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_Pc8ID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtPc_CmsnTfaNtMontoBID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPc_CmsnTfaNtMontoBID As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''txt050porc_CmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt050porc_CmsnID As Global.System.Web.UI.HtmlControls.HtmlInputSubmit

    '''<summary>
    '''img_Pc050ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_Pc050ID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtdiaSroPaxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtdiaSroPaxID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtCostodiaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtCostodiaID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTotal_SgroPaxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTotal_SgroPaxID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_SpxTotalID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_SpxTotalID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''inpt_CrgFeePorcCmsSgroID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpt_CrgFeePorcCmsSgroID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txt35porcAID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt35porcAID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_FeeCmsSgro control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_FeeCmsSgro As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txt35porcBID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt35porcBID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_FeeCmsSgrCalcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_FeeCmsSgrCalcID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtAmdID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAmdID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFeeCmsnSgroPxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeCmsnSgroPxID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_FeeCmsSgrPxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_FeeCmsSgrPxID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtTotalCagsID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtTotalCagsID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_TotalCrgID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_TotalCrgID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtMontoCobPaxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMontoCobPaxID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''img_MntCbrID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents img_MntCbrID As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtMontoTtlCb092ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMontoTtlCb092ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image3 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtGncia092ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtGncia092ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtGncia2ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtGncia2ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Lst_FormaPagoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Lst_FormaPagoID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtFeeAgncaPrtnrID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeAgncaPrtnrID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFeeAgnPrnrCrgosID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeAgnPrnrCrgosID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image4 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtFeeCrgosID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeCrgosID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image5 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtAlicuotaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAlicuotaID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image6 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtMontoCmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMontoCmsnID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image7 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtFeeJalnozoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeJalnozoID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFeeFreeLncID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFeeFreeLncID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtAsesorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAsesorID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''LstOfnaScrslID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LstOfnaScrslID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtMesaAydID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMesaAydID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpt_PorcFzaVntID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpt_PorcFzaVntID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtFrzaVnt16prcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFrzaVnt16prcID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image8 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Inpt_PpCmsQvAID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Inpt_PpCmsQvAID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtQv84prcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtQv84prcID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image10 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Inpt_PpCmsQvBID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Inpt_PpCmsQvBID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtQv05prcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtQv05prcID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image9 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtValidacionID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtValidacionID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image11 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Inpt_PpCmsAssorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Inpt_PpCmsAssorID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtAssr60prcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAssr60prcID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image12 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Inpt_PpCmsMsaAydID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Inpt_PpCmsMsaAydID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtMesaAyd40prcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtMesaAyd40prcID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image13 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txtSeguroAssrID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtSeguroAssrID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Image14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image14 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''txt_notasID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_notasID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''ctrFoot_CargRegID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrFoot_CargRegID As Global.VentasPartner.CtrFooter_CargaReg
End Class
