<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="blank.aspx.vb" Inherits="FENDAFEN.blank" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Blank</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <asp:Button ID="Button1" runat="server" Text="Button1" />
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <asp:GridView ID="GridView1" runat="server" AllowPaging="true" OnPageIndexChanging="GridView1_PageIndexChanging">
                    <Columns>
                        <asp:TemplateField>
                            <ItemTemplate><asp:LinkButton ID="lnkEdit" runat="server" Text="Editar" OnClick="lnkEdit_Click" /></ItemTemplate>
                        </asp:TemplateField>
                    </Columns>
                </asp:GridView>
                <asp:Button ID="btnAdd" runat="server" Text="Agregar" OnClick="btnAdd_Click" />
            </ContentTemplate>
        </asp:UpdatePanel>
        <asp:Panel ID="pnlAddEdit" runat="server">
            <asp:Label ID="Label4" runat="server" Text="Detalle" /><br />
            <asp:Label ID="Label1" runat="server" Text="CustomerID" /> <asp:TextBox ID="txtCustomerID" runat="server" /><br />
            <asp:Label ID="Label2" runat="server" Text="Contact Name" /> <asp:TextBox ID="txtContactName" runat="server" /><br />
            <asp:Label ID="Label3" runat="server" Text="Company" /> <asp:TextBox ID="txtCompany" runat="server" /><br />
            <asp:Button ID="btnSave" runat="server" Text="Guardar" />
            <asp:Button ID="btnCancel" runat="server" Text="Cancelar" />
        </asp:Panel>
        <asp:LinkButton ID="lnkFake" runat="server" />
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
