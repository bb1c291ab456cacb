<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="htl_list.aspx.vb" Inherits="FENDAFEN.htl_list" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Listado de hoteles</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <h1>Hoteles</h1>
        <asp:GridView ID="grvHotelesID" runat="server" AutoGenerateColumns="false" OnRowCommand="grvHotelesID_RowCommand">
            <Columns>
                <asp:BoundField DataField="ID_Hoteles" HeaderText="ID" />
                <asp:BoundField DataField="Nombre" HeaderText="Nombre" />
                <asp:BoundField DataField="Ciudad" HeaderText="Ciudad" />
                <asp:BoundField DataField="Nacional" HeaderText="Nacional" />
                <asp:BoundField DataField="Rif" HeaderText="RIF" />
                <asp:BoundField DataField="Activo" HeaderText="Estatus" />
                <asp:ButtonField CommandName="cmnDetalleHtl" Text="Detalle" />
            </Columns>
        </asp:GridView>
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
