<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="Ctr_Menuleft.ascx.vb" Inherits="VentasPartner.Ctr_Menuleft" %>
<ul class="menuleft">
    <li><a href="cargaEmisiones.aspx">Carga de Emisiones</a></li>
    <li><a href="CargarEmisiones.aspx">Cargar Emisiones</a></li>
    <li><a href="Consulta.aspx">Consulta</a></li>
    <li><a href="Registros.aspx">Registros</a></li>
</ul>
