<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="login.aspx.vb" Inherits="VentasPartner.Login" %>
<%-- Stand-in for the company's sign-in: it asks only for the user's name. --%>
<%@ Register Src="~/Ctr_Header.ascx" TagPrefix="uc" TagName="Ctr_Header" %>
<%@ Register Src="~/ctr_modalinf.ascx" TagPrefix="uc" TagName="ctr_modalinf" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Ingreso</title>
</head>
<body>
    <form id="frm_LoginID" runat="server">
    <uc:Ctr_Header ID="ctr_headerID" runat="server" />
    <uc:ctr_modalinf ID="ctr_modalinfoID" runat="server" />
    <p>
        <label for="txt_UsuarioID">Usuario</label>
        <input type="text" id="txt_UsuarioID" runat="server" />
        <button id="btn_EntrarID" runat="server" type="button">Entrar</button>
    </p>
    </form>
</body>
</html>
