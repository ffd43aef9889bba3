<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Consulta.aspx.vb" Inherits="VentasPartner.Consulta" %>
<%@ Register Src="~/Ctr_Header.ascx" TagPrefix="uc" TagName="Ctr_Header" %>
<%@ Register Src="~/Ctr_Menuleft.ascx" TagPrefix="uc" TagName="Ctr_Menuleft" %>
<%@ Register Src="~/ctr_modalinf.ascx" TagPrefix="uc" TagName="ctr_modalinf" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Consulta</title>
</head>
<body>
    <form id="frm_ConsultaID" runat="server">
    <uc:Ctr_Header ID="ctr_headerID" runat="server" />
    <uc:Ctr_Menuleft ID="ctr_menuleftID" runat="server" />
    <uc:ctr_modalinf ID="ctr_modalinfoID" runat="server" />
    <div id="pnl_PageContentID" runat="server">
        <fieldset>
            <legend>Filtros</legend>
            <label for="lst_corpID">Corporativa</label> <asp:DropDownList ID="lst_corpID" runat="server" />
            <label for="lst_LaID">Línea aérea</label> <asp:DropDownList ID="lst_LaID" runat="server" />
            <label for="lst_asesorID">Asesor</label> <asp:DropDownList ID="lst_asesorID" runat="server" />
            <label for="lst_fecEmsnID">Mes de emisión</label> <asp:DropDownList ID="lst_fecEmsnID" runat="server" />
            <button id="btn_ConslID" runat="server" type="button">Consultar</button>
            <button id="btn_RefrsID" runat="server" type="button">Refrescar</button>
        </fieldset>
        <div id="pnl_infoConsultaID" runat="server" visible="false">
            Boletos: <asp:Label ID="lbl_CantidadTKTID" runat="server" />
            Fecha: <asp:Label ID="lbl_fechaID" runat="server" />
            Total tarifa neta: <asp:Label ID="lbl_TarifaNetaID" runat="server" />
            Total tarifa full: <asp:Label ID="lbl_TarifaFullID" runat="server" />
        </div>
        <asp:GridView ID="Grdvw_consultaID" runat="server" DataKeyNames="ID" AllowPaging="true" AutoGenerateColumns="false" OnRowDataBound="Grdvw_consultaID_RowDataBound">
            <Columns>
                <asp:BoundField DataField="NroTKT" HeaderText="Nro. boleto" />
                <asp:BoundField DataField="Pasajero" HeaderText="Pasajero" />
                <asp:TemplateField>
                    <ItemTemplate>
                        <asp:Button ID="btn_EliminarID" runat="server" CommandName="Delete" Text="Eliminar" />
                    </ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="Corporativa" HeaderText="Corporativa" />
                <asp:BoundField DataField="Aerolinea" HeaderText="Aerolínea" />
                <asp:BoundField DataField="NroTKT" HeaderText="Boleto" />
                <asp:BoundField DataField="FechaEmision" HeaderText="Fecha de emisión" />
                <asp:BoundField DataField="ProcesoGVAsesor" HeaderText="Asesor" />
                <asp:TemplateField HeaderText="Detalle">
                    <ItemTemplate>
                            <asp:GridView ID="Grdvw_PartnerID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="PartnerAgencia" HeaderText="PartnerAgencia" />
                                    <asp:BoundField DataField="PartnerTarifaNeta" HeaderText="PartnerTarifaNeta" />
                                    <asp:BoundField DataField="PartnerTarifaFull" HeaderText="PartnerTarifaFull" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_PrcsoCobroID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="FeePaxTotal" HeaderText="FeePaxTotal" />
                                    <asp:BoundField DataField="FeePaxQV" HeaderText="FeePaxQV" />
                                    <asp:BoundField DataField="FeePaxNoQV" HeaderText="FeePaxNoQV" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pc_CmsnTfNtID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="ComisionTarifaNeta_8" HeaderText="ComisionTarifaNeta_8" />
                                    <asp:BoundField DataField="ComisionTarifaNeta_050" HeaderText="ComisionTarifaNeta_050" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pc_SeguropaxID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="SeguroPaxDias" HeaderText="SeguroPaxDias" />
                                    <asp:BoundField DataField="SeguroPaxCostoxDia" HeaderText="SeguroPaxCostoxDia" />
                                    <asp:BoundField DataField="SeguroPaxTotal" HeaderText="SeguroPaxTotal" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pc_admID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="ADM" HeaderText="ADM" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_FeeComSeguroPaxID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="FeeComSeguroPax" HeaderText="FeeComSeguroPax" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_CgoFee_CmsSgoID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="CargoFeeComSeguro" HeaderText="CargoFeeComSeguro" />
                                    <asp:BoundField DataField="CalculoCargoFeeComSeguro" HeaderText="CalculoCargoFeeComSeguro" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pc_TotalCgsID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="TotalCargos" HeaderText="TotalCargos" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pc_MontoCbrPxID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="MontoCobrarPax" HeaderText="MontoCobrarPax" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_IndID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="INDTotalCobrado" HeaderText="INDTotalCobrado" />
                                    <asp:BoundField DataField="INDGanancia" HeaderText="INDGanancia" />
                                    <asp:BoundField DataField="IND_GananciaDiv2_1" HeaderText="IND_GananciaDiv2_1" />
                                    <asp:BoundField DataField="IND_GananciaDiv2_2" HeaderText="IND_GananciaDiv2_2" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_PP_AgncPrnrtID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="PPPartnerFP" HeaderText="PPPartnerFP" />
                                    <asp:BoundField DataField="PPPartnerFee" HeaderText="PPPartnerFee" />
                                    <asp:BoundField DataField="PPPartnerFeeMasCargos" HeaderText="PPPartnerFeeMasCargos" />
                                    <asp:BoundField DataField="PPTktFeeCargos" HeaderText="PPTktFeeCargos" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_Pp_RmbsoAgnStlte_FreelID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="ReemBbAgFreeLAlicuotaCom" HeaderText="ReemBbAgFreeLAlicuotaCom" />
                                    <asp:BoundField DataField="ReemBbAgFreeLMontoCom" HeaderText="ReemBbAgFreeLMontoCom" />
                                    <asp:BoundField DataField="ReemBbAgFreeJalnozo" HeaderText="ReemBbAgFreeJalnozo" />
                                    <asp:BoundField DataField="ReemBbAgFreeFreeLance" HeaderText="ReemBbAgFreeFreeLance" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_PgvID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="ProcesoGVAsesor" HeaderText="ProcesoGVAsesor" />
                                    <asp:BoundField DataField="ProcesoGVOficSuc" HeaderText="ProcesoGVOficSuc" />
                                    <asp:BoundField DataField="ProcesoGVMesaAyuda" HeaderText="ProcesoGVMesaAyuda" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_PpcID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="PagoComFzVentas" HeaderText="PagoComFzVentas" />
                                    <asp:BoundField DataField="PagoComQV84" HeaderText="PagoComQV84" />
                                    <asp:BoundField DataField="PagoComQV05" HeaderText="PagoComQV05" />
                                    <asp:BoundField DataField="PagoComValidacion" HeaderText="PagoComValidacion" />
                                    <asp:BoundField DataField="PagoComAsesor" HeaderText="PagoComAsesor" />
                                    <asp:BoundField DataField="PagoComMesaAyuda" HeaderText="PagoComMesaAyuda" />
                                    <asp:BoundField DataField="PagoComSeguroAsesor" HeaderText="PagoComSeguroAsesor" />
                                </Columns>
                            </asp:GridView>
                            <asp:GridView ID="Grdvw_ObsMascID" runat="server" AutoGenerateColumns="false">
                                <Columns>
                                    <asp:BoundField DataField="ObservacionesGenerales" HeaderText="ObservacionesGenerales" />
                                    <asp:BoundField DataField="MascaraBoleto" HeaderText="MascaraBoleto" />
                                </Columns>
                            </asp:GridView>
                    </ItemTemplate>
                </asp:TemplateField>
            </Columns>
            <PagerTemplate>
                <asp:Button ID="btn_AnteriorID" runat="server" CommandName="Page" CommandArgument="Prev" Text="Anterior" />
                Página <asp:DropDownList ID="paginasDropDownList" runat="server" AutoPostBack="true" OnSelectedIndexChanged="GoPage" />
                de <asp:Label ID="lblTotalNumberOfPages" runat="server" />
                <asp:Button ID="btn_SiguienteID" runat="server" CommandName="Page" CommandArgument="Next" Text="Siguiente" />
            </PagerTemplate>
        </asp:GridView>
    </div>
    </form>
</body>
</html>
