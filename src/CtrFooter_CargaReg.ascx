<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="CtrFooter_CargaReg.ascx.vb" Inherits="VentasPartner.CtrFooter_CargaReg" %>
<div class="footer">
    <p>Ventas Partner - Carga de registros</p>
</div>
