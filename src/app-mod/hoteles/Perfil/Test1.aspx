<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="Test1.aspx.vb" Inherits="FENDAFEN.Test1" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Test1</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true">
            <asp:ListItem Value="uno">Uno</asp:ListItem>
            <asp:ListItem Value="dos">Dos</asp:ListItem>
            <asp:ListItem Value="tres">Tres</asp:ListItem>
        </asp:DropDownList>
    </form>
</body>
</html>
