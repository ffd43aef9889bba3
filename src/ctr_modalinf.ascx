<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="ctr_modalinf.ascx.vb" Inherits="VentasPartner.ctr_modalinf" %>
<div id="pnl_ModalID" runat="server" class="modal" visible="false" enableviewstate="false">
    <p><asp:Label ID="lbl_TextoModalID" runat="server" /></p>
    <button id="btn_ModalID" runat="server" type="button">Aceptar</button>
</div>
