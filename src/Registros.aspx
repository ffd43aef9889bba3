<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Registros.aspx.vb" Inherits="VentasPartner.Registros" %>
<%@ Register Src="~/Ctr_Header.ascx" TagPrefix="uc" TagName="Ctr_Header" %>
<%@ Register Src="~/Ctr_Menuleft.ascx" TagPrefix="uc" TagName="Ctr_Menuleft" %>

<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>Registros</title>
</head>
<body>
    <form id="formRegistrosID" runat="server">
    <uc:Ctr_Header ID="ctrHeaderId" runat="server" />
    <uc:Ctr_Menuleft ID="ctrMenuId" runat="server" />
    <div>
        <asp:LinkButton ID="LnkCalcularID" runat="server" Text="Calcular" />
        <asp:LinkButton ID="LnkNuevo" runat="server" Text="Nuevo" />
        <asp:LinkButton ID="LnkGuardar" runat="server" Text="Guardar" />
    </div>
    <asp:Image ID="imgRegID" runat="server" AlternateText="Registros" />
    <fieldset>
        <legend>Filtro</legend>
        <label for="lst_Meses">Mes</label>
        <asp:DropDownList ID="lst_Meses" runat="server">
            <asp:ListItem>Enero</asp:ListItem>
            <asp:ListItem>Febrero</asp:ListItem>
            <asp:ListItem>Marzo</asp:ListItem>
            <asp:ListItem>Abril</asp:ListItem>
            <asp:ListItem>Mayo</asp:ListItem>
            <asp:ListItem>Junio</asp:ListItem>
            <asp:ListItem>Julio</asp:ListItem>
            <asp:ListItem>Agosto</asp:ListItem>
            <asp:ListItem>Septiembre</asp:ListItem>
            <asp:ListItem>Octubre</asp:ListItem>
            <asp:ListItem>Noviembre</asp:ListItem>
            <asp:ListItem>Diciembre</asp:ListItem>
            <asp:ListItem>Todos</asp:ListItem>
        </asp:DropDownList>
        <label for="lst_fltrAsesorID">Asesor</label>
        <asp:DropDownList ID="lst_fltrAsesorID" runat="server" />
        <div id="pnl_filtroReg_ButtonID" runat="server">
            <asp:Button ID="btn_filtr_GenerarId" runat="server" Text="Generar" />
            <asp:Button ID="btn_filtr_CanlrId" runat="server" Text="Cancelar" />
        </div>
    </fieldset>
    <div id="pnl_GridRegID" runat="server" visible="false">
        <h3 id="txt_MesID" runat="server"></h3>
        <asp:GridView ID="GriVw_RegID" runat="server" AllowPaging="true">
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
