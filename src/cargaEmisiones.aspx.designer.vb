Partial Public Class CargaEmisiones

    '''<summary>
    '''frm_CargaEmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents frm_CargaEmsnID As Global.System.Web.UI.HtmlControls.HtmlForm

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
    '''btn_CalcID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_CalcID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''btn_RfrsID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_RfrsID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''btn_GuardarID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_GuardarID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''pnl_PageContentID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnl_PageContentID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtFechaSolicitud control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFechaSolicitud As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''pnlcell_localizadorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlcell_localizadorID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtlocalizadorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtlocalizadorID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''pnlcell_paxID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlcell_paxID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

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
    '''txtPc_CmsnTfaNt_MontoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPc_CmsnTfaNt_MontoID As Global.System.Web.UI.HtmlControls.HtmlInputText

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
    '''txtPc_CmsnTfaNt_MontoBID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtPc_CmsnTfaNt_MontoBID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txt050porc_CmsnID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt050porc_CmsnID As Global.System.Web.UI.HtmlControls.HtmlInputText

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
    '''lst_asesorID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_asesorID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''LstOfnaScrslID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LstOfnaScrslID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lst_MesaAyudaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_MesaAyudaID As Global.System.Web.UI.WebControls.DropDownList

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
    '''txt_mascaraID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txt_mascaraID As Global.System.Web.UI.HtmlControls.HtmlTextArea
End Class
