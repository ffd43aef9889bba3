<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="Ctr_Header.ascx.vb" Inherits="VentasPartner.Ctr_Header" %>
<div class="header">
    <h1>Ventas Partner</h1>
</div>
