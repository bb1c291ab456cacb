<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="test.aspx.vb" Inherits="FENDAFEN.test" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Test</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <ul><li id="liGeneralID" runat="server">General</li></ul>
                RIF:
                <asp:DropDownList ID="lstTipoRifID" runat="server">
                    <asp:ListItem Value="J">J</asp:ListItem>
                    <asp:ListItem Value="V">V</asp:ListItem>
                </asp:DropDownList>
                <input type="radio" id="inpRbtnNacID" name="tipo" runat="server" /> Nacional
                <input type="radio" id="inpRbtnIntID" name="tipo" runat="server" /> Internacional
                Ciudad: <asp:DropDownList ID="lstCiudadID" runat="server" /><br />
                Dirección fiscal: <textarea id="txtaDirccFiscID" runat="server"></textarea>
                Dirección física: <textarea id="txtaDirccFisicaID" runat="server"></textarea><br />
                <asp:GridView ID="grvContHtlID" runat="server" AutoGenerateColumns="false"
                    OnRowDeleting="grvContHtlID_RowDeleting" OnRowCommand="grvContHtlID_RowCommand">
                    <Columns>
                        <asp:BoundField DataField="RowNumber" HeaderText="#" />
                        <asp:TemplateField HeaderText="Nombre"><ItemTemplate><input type="text" id="inpContNameID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:TemplateField HeaderText="Apellido"><ItemTemplate><input type="text" id="inpContApellID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:TemplateField HeaderText="CI"><ItemTemplate><input type="text" id="inpContCiID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:TemplateField HeaderText="Cargo"><ItemTemplate><input type="text" id="inpContCargoID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:TemplateField HeaderText="Correo"><ItemTemplate><input type="text" id="inpContEmailID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:TemplateField HeaderText="Teléfono"><ItemTemplate><input type="text" id="inpContTelfID" runat="server" /></ItemTemplate></asp:TemplateField>
                        <asp:CommandField ShowDeleteButton="true" DeleteText="Eliminar" />
                    </Columns>
                </asp:GridView>
                <asp:Button ID="btnAddContID" runat="server" Text="Agregar contacto" OnClick="btnAddContID_Click" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </form>
</body>
</html>
