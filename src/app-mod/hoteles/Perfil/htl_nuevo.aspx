<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="htl_nuevo.aspx.vb" Inherits="FENDAFEN.htl_nuevo" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Nuevo hotel (borrador)</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>Nuevo hotel (borrador)</h1>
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
        <asp:GridView ID="GridView1" runat="server" OnRowCommand="grvTarifasID_RowCommand" />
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
        <asp:Button ID="Button1" runat="server" Text="Button1" OnClick="Button1_Click" />
        <asp:Button ID="Button2" runat="server" Text="Button2" OnClick="Button2_Click" />
    </form>
</body>
</html>
