<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="htl_detalle.aspx.vb" Inherits="FENDAFEN.htl_detalle" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Detalle del hotel</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <h1><span id="txtHtlNombreID" runat="server"></span></h1>
        <p>
            <span id="txtHtlCiudadID" runat="server"></span>, <span id="txtHtlPaisID" runat="server"></span>
            | ID <span id="txtHtlidID" runat="server"></span>
            | <span id="txtHtlStatusID" runat="server"></span>
            | <a id="lnkHtlEditID" runat="server" href="#">Editar</a>
        </p>
        <table>
            <tr><th>Razón social</th><td id="txtHtlRsID" runat="server"></td></tr>
            <tr><th>RIF</th><td id="txtHtlRifID" runat="server"></td></tr>
            <tr><th>Fecha de registro</th><td id="txtHtlFecRegID" runat="server"></td></tr>
            <tr><th>Registrado por</th><td id="txtHtlRegID" runat="server"></td></tr>
            <tr><th>Cadena</th><td id="txtHtlCadenaID" runat="server"></td></tr>
            <tr><th>Correo</th><td id="txtHtlEmailID" runat="server"></td></tr>
            <tr><th>Correo 2</th><td id="txtHtlEmail02ID" runat="server"></td></tr>
            <tr><th>Teléfono</th><td id="txtHtlTelfID" runat="server"></td></tr>
            <tr><th>Teléfono 2</th><td id="txtHtlTelf02ID" runat="server"></td></tr>
            <tr><th>Dirección física</th><td id="txtHtlDccFisicaID" runat="server"></td></tr>
            <tr><th>Dirección fiscal</th><td id="txtHtlDccFiscalID" runat="server"></td></tr>
        </table>
        <p>
            Twitter: <a id="txtHtlTwitterID" runat="server"></a>
            | Instagram: <a id="txtHtlInstgID" runat="server"></a>
            | Whatsapp: <a id="txtHtlWhspID" runat="server"></a>
        </p>
        <h2>Contactos</h2>
        <asp:GridView ID="grvContxHtlID" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="Id_HtlContactos" HeaderText="ID" />
                <asp:BoundField DataField="Nombres" HeaderText="Nombres" />
                <asp:BoundField DataField="Apellidos" HeaderText="Apellidos" />
                <asp:BoundField DataField="Telefono" HeaderText="Teléfono" />
                <asp:BoundField DataField="Email" HeaderText="Correo" />
                <asp:BoundField DataField="Cargo" HeaderText="Cargo" />
                <asp:BoundField DataField="Activo" HeaderText="Estatus" />
            </Columns>
        </asp:GridView>
        <h2>Tarifas</h2>
        <asp:GridView ID="grvTarifaxHtl" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="Id_Tarifa" HeaderText="ID" />
                <asp:BoundField DataField="Codigo" HeaderText="Moneda" />
                <asp:BoundField DataField="Monto" HeaderText="Monto" />
                <asp:BoundField DataField="ValorIVA" HeaderText="IVA" />
                <asp:BoundField DataField="Activo" HeaderText="Estatus" />
                <asp:BoundField DataField="Observacion" HeaderText="Nota" />
            </Columns>
        </asp:GridView>
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
