<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="cargaEmisiones.aspx.vb" Inherits="VentasPartner.CargaEmisiones" %>
<%@ Register Src="~/Ctr_Header.ascx" TagPrefix="uc" TagName="Ctr_Header" %>
<%@ Register Src="~/Ctr_Menuleft.ascx" TagPrefix="uc" TagName="Ctr_Menuleft" %>
<%@ Register Src="~/ctr_modalinf.ascx" TagPrefix="uc" TagName="ctr_modalinf" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Carga de Emisiones</title>
</head>
<body>
    <form id="frm_CargaEmsnID" runat="server">
    <uc:Ctr_Header ID="ctr_headerID" runat="server" />
    <uc:Ctr_Menuleft ID="ctr_menuleftID" runat="server" />
    <uc:ctr_modalinf ID="ctr_modalinfoID" runat="server" />
    <div>
        <button id="btn_CalcID" runat="server" type="button">Calcular</button>
        <button id="btn_RfrsID" runat="server" type="button">Refrescar</button>
        <button id="btn_GuardarID" runat="server" type="button">Guardar</button>
    </div>
    <div id="pnl_PageContentID" runat="server">
        <p><asp:Label ID="txtFechaSolicitud" runat="server" Text="Carga de emisiones" /></p>
        <fieldset>
            <legend>Datos generales</legend>
            <table>
                <tr>
                    <td id="pnlcell_localizadorID" runat="server"><label for="txtlocalizadorID">Localizador</label> <input type="text" id="txtlocalizadorID" runat="server" /></td>
                    <td id="pnlcell_paxID" runat="server"><label for="txtPax_GnralID">Pasajero</label> <input type="text" id="txtPax_GnralID" runat="server" /></td>
                </tr>
                <tr><td>Tipo</td><td>
                    <asp:RadioButtonList ID="RbTipoCorpID" runat="server" AutoPostBack="true" RepeatDirection="Horizontal">
                        <asp:ListItem ID="Lst_TipoFreeID" runat="server" Value="Freelance">Freelance</asp:ListItem>
                        <asp:ListItem ID="Lst_TipoCorpID" runat="server" Value="Corporativa">Corporativa</asp:ListItem>
                        <asp:ListItem ID="Lst_TipoV99" runat="server" Value="V99">V99</asp:ListItem>
                    </asp:RadioButtonList>
                </td></tr>
                <tr><td><label for="Lst_corporativaID">Corporativa</label></td><td><asp:DropDownList ID="Lst_corporativaID" runat="server" /></td></tr>
                <tr><td><label for="Lst_FreelanceID">Freelance</label></td><td><asp:DropDownList ID="Lst_FreelanceID" runat="server" /></td></tr>
                <tr><td><label for="txtruta_GnrlID">Ruta</label></td><td><input type="text" id="txtruta_GnrlID" runat="server" /></td></tr>
                <tr><td><label for="Lst_LaID">Línea aérea</label></td><td><asp:DropDownList ID="Lst_LaID" runat="server" /></td></tr>
                <tr><td><label for="txtTkt_GnrlID">Nro. de boleto</label></td><td><input type="text" id="txtTkt_GnrlID" runat="server" /></td></tr>
                <tr><td><label for="txtFecEmsn_GnrlID">Fecha de emisión</label></td><td><input type="text" id="txtFecEmsn_GnrlID" runat="server" placeholder="aaaa-mm-dd" /></td></tr>
                <tr><td><label for="txtKpID">% Comisión (KP)</label></td><td><input type="text" id="txtKpID" runat="server" /></td></tr>
                <tr><td><label for="txtAssrNoSeguroID">Asesor sin venta de seguro</label></td><td><input type="text" id="txtAssrNoSeguroID" runat="server" /> <asp:Image ID="img_AsesorVntSgrsID" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>A.1 Desglose de la tarifa del cliente</legend>
            <table>
                <tr><td><label for="lst_AgenciaID">Agencia partner</label></td><td><asp:DropDownList ID="lst_AgenciaID" runat="server" /></td></tr>
                <tr><td><label for="txtTarifaNt_ParnID">Tarifa neta</label></td><td><input type="text" id="txtTarifaNt_ParnID" runat="server" /></td></tr>
                <tr><td><label for="txtTarifaFull_ParnID">Tarifa full</label></td><td><input type="text" id="txtTarifaFull_ParnID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeTotalPaxID">Fee total pasajero</label></td><td><input type="text" id="txtFeeTotalPaxID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeQvID">Fee QV</label></td><td><input type="text" id="txtFeeQvID" runat="server" /> <asp:Image ID="img_PcQvID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeNoQvID">Fee no QV</label></td><td><input type="text" id="txtFeeNoQvID" runat="server" /> <asp:Image ID="img_PcNoQvID" runat="server" /></td></tr>
                <tr><td><label for="txtPc_CmsnTfaNt_MontoID">% Pc CMSN s/Tfa NT (A2)</label></td><td><input type="text" id="txtPc_CmsnTfaNt_MontoID" runat="server" /></td></tr>
                <tr><td><label for="txt8porc_CmsnID">Monto Pc CMSN s/Tfa NT (A2)</label></td><td><input type="text" id="txt8porc_CmsnID" runat="server" /> <asp:Image ID="img_Pc8ID" runat="server" /></td></tr>
                <tr><td><label for="txtPc_CmsnTfaNt_MontoBID">% Pc CMSN s/Tfa NT (A3)</label></td><td><input type="text" id="txtPc_CmsnTfaNt_MontoBID" runat="server" /></td></tr>
                <tr><td><label for="txt050porc_CmsnID">Monto Pc CMSN s/Tfa NT (A3)</label></td><td><input type="text" id="txt050porc_CmsnID" runat="server" /> <asp:Image ID="img_Pc050ID" runat="server" /></td></tr>
                <tr><td><label for="txtdiaSroPaxID">Días de seguro</label></td><td><input type="text" id="txtdiaSroPaxID" runat="server" /></td></tr>
                <tr><td><label for="txtCostodiaID">Costo por día de seguro</label></td><td><input type="text" id="txtCostodiaID" runat="server" /></td></tr>
                <tr><td><label for="txtTotal_SgroPaxID">Total seguro pasajero (A4)</label></td><td><input type="text" id="txtTotal_SgroPaxID" runat="server" /> <asp:Image ID="img_SpxTotalID" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>B. Cargos por venta</legend>
            <table>
                <tr><td><label for="inpt_CrgFeePorcCmsSgroID">% Cargo fee cmsn seguro</label></td><td><input type="text" id="inpt_CrgFeePorcCmsSgroID" runat="server" /></td></tr>
                <tr><td><label for="txt35porcAID">% Cargo (B1)</label></td><td><input type="text" id="txt35porcAID" runat="server" /> <asp:Image ID="img_FeeCmsSgro" runat="server" /></td></tr>
                <tr><td><label for="txt35porcBID">Total comisiones (B2)</label></td><td><input type="text" id="txt35porcBID" runat="server" /> <asp:Image ID="img_FeeCmsSgrCalcID" runat="server" /></td></tr>
                <tr><td><label for="txtAmdID">ADM</label></td><td><input type="text" id="txtAmdID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeCmsnSgroPxID">Total fees + cmsn (A5)</label></td><td><input type="text" id="txtFeeCmsnSgroPxID" runat="server" /> <asp:Image ID="img_FeeCmsSgrPxID" runat="server" /></td></tr>
                <tr><td><label for="txtTotalCagsID">Total cargos (A+B)</label></td><td><input type="text" id="txtTotalCagsID" runat="server" /> <asp:Image ID="img_TotalCrgID" runat="server" /></td></tr>
                <tr><td><label for="txtMontoCobPaxID">Monto a cobrar al pasajero</label></td><td><input type="text" id="txtMontoCobPaxID" runat="server" /> <asp:Image ID="img_MntCbrID" runat="server" /></td></tr>
                <tr><td><label for="txtMontoTtlCb092ID">Monto a cobrar 92% (IND)</label></td><td><input type="text" id="txtMontoTtlCb092ID" runat="server" /> <asp:Image ID="Image3" runat="server" /></td></tr>
                <tr><td><label for="txtGncia092ID">Ganancia 92%</label></td><td><input type="text" id="txtGncia092ID" runat="server" /> <asp:Image ID="Image1" runat="server" /></td></tr>
                <tr><td><label for="txtGncia2ID">Ganancia entre 2</label></td><td><input type="text" id="txtGncia2ID" runat="server" /> <asp:Image ID="Image2" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>Proceso de pago</legend>
            <table>
                <tr><td><label for="Lst_FormaPagoID">Forma de pago</label></td><td><asp:DropDownList ID="Lst_FormaPagoID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeAgncaPrtnrID">Fee agencia partner</label></td><td><input type="text" id="txtFeeAgncaPrtnrID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeAgnPrnrCrgosID">Fees agencia + cargos</label></td><td><input type="text" id="txtFeeAgnPrnrCrgosID" runat="server" /> <asp:Image ID="Image4" runat="server" /></td></tr>
                <tr><td><label for="txtFeeCrgosID">Tarifa full + fees + cargos</label></td><td><input type="text" id="txtFeeCrgosID" runat="server" /> <asp:Image ID="Image5" runat="server" /></td></tr>
                <tr><td><label for="txtAlicuotaID">Alícuota</label></td><td><input type="text" id="txtAlicuotaID" runat="server" /> <asp:Image ID="Image6" runat="server" /></td></tr>
                <tr><td><label for="txtMontoCmsnID">Monto comisión</label></td><td><input type="text" id="txtMontoCmsnID" runat="server" /> <asp:Image ID="Image7" runat="server" /></td></tr>
                <tr><td><label for="txtFeeJalnozoID">Fee Jalnozo</label></td><td><input type="text" id="txtFeeJalnozoID" runat="server" /></td></tr>
                <tr><td><label for="txtFeeFreeLncID">Fee freelance</label></td><td><input type="text" id="txtFeeFreeLncID" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>Gestión de venta</legend>
            <table>
                <tr><td><label for="lst_asesorID">Asesor</label></td><td><asp:DropDownList ID="lst_asesorID" runat="server" /></td></tr>
                <tr><td><label for="LstOfnaScrslID">Oficina / sucursal</label></td><td><asp:DropDownList ID="LstOfnaScrslID" runat="server" /></td></tr>
                <tr><td><label for="lst_MesaAyudaID">Mesa de ayuda</label></td><td><asp:DropDownList ID="lst_MesaAyudaID" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>Pago de comisiones</legend>
            <table>
                <tr><td><label for="inpt_PorcFzaVntID">% Fuerza de ventas</label></td><td><input type="text" id="inpt_PorcFzaVntID" runat="server" /></td></tr>
                <tr><td><label for="txtFrzaVnt16prcID">Comisión fuerza de ventas</label></td><td><input type="text" id="txtFrzaVnt16prcID" runat="server" /> <asp:Image ID="Image8" runat="server" /></td></tr>
                <tr><td><label for="Inpt_PpCmsQvAID">% QV (A)</label></td><td><input type="text" id="Inpt_PpCmsQvAID" runat="server" /></td></tr>
                <tr><td><label for="txtQv84prcID">Comisión QV (A)</label></td><td><input type="text" id="txtQv84prcID" runat="server" /> <asp:Image ID="Image10" runat="server" /></td></tr>
                <tr><td><label for="Inpt_PpCmsQvBID">% QV (B)</label></td><td><input type="text" id="Inpt_PpCmsQvBID" runat="server" /></td></tr>
                <tr><td><label for="txtQv05prcID">Comisión QV (B)</label></td><td><input type="text" id="txtQv05prcID" runat="server" /> <asp:Image ID="Image9" runat="server" /></td></tr>
                <tr><td><label for="txtValidacionID">Validación</label></td><td><input type="text" id="txtValidacionID" runat="server" /> <asp:Image ID="Image11" runat="server" /></td></tr>
                <tr><td><label for="Inpt_PpCmsAssorID">% Asesor</label></td><td><input type="text" id="Inpt_PpCmsAssorID" runat="server" /></td></tr>
                <tr><td><label for="txtAssr60prcID">Comisión asesor</label></td><td><input type="text" id="txtAssr60prcID" runat="server" /> <asp:Image ID="Image12" runat="server" /></td></tr>
                <tr><td><label for="Inpt_PpCmsMsaAydID">% Mesa de ayuda</label></td><td><input type="text" id="Inpt_PpCmsMsaAydID" runat="server" /></td></tr>
                <tr><td><label for="txtMesaAyd40prcID">Comisión mesa de ayuda</label></td><td><input type="text" id="txtMesaAyd40prcID" runat="server" /> <asp:Image ID="Image13" runat="server" /></td></tr>
                <tr><td><label for="txtSeguroAssrID">Seguro asesor</label></td><td><input type="text" id="txtSeguroAssrID" runat="server" /> <asp:Image ID="Image14" runat="server" /></td></tr>
            </table>
        </fieldset>
        <fieldset>
            <legend>Observaciones</legend>
            <table>
                <tr><td><label for="txt_notasID">Notas</label></td><td><textarea id="txt_notasID" runat="server" rows="3" cols="60"></textarea></td></tr>
                <tr><td><label for="txt_mascaraID">Máscara del boleto</label></td><td><textarea id="txt_mascaraID" runat="server" rows="3" cols="60"></textarea></td></tr>
            </table>
        </fieldset>

    </div>
    </form>
</body>
</html>
