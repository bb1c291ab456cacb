<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="nuevo_htl.aspx.vb" Inherits="FENDAFEN.nuevo_htl" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Nuevo hotel</title>
    <script>
        function verTab(id) {
            var tabs = ['dvgeneralID', 'dvsociallinkID', 'dvcontactoID', 'dvtarifaID'];
            for (var i = 0; i < tabs.length; i++) {
                document.getElementById(tabs[i]).style.display = tabs[i] == id ? 'block' : 'none';
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <h1>Nuevo hotel</h1>
        <div id="dvAlertOkID" runat="server" class="alert-ok">Hotel registrado.</div>
        <div id="dvAlertErrID" runat="server" class="alert-error">No se pudo registrar el hotel con todos sus contactos y tarifas.</div>
        <ul class="tabs">
            <li><a id="lnkGnralID" runat="server" href="#" onclick="return verTab('dvgeneralID');">General</a></li>
            <li><a id="lnkrrssID" runat="server" href="#" onclick="return verTab('dvsociallinkID');">Redes sociales</a></li>
            <li><a id="lnkContID" runat="server" href="#" onclick="return verTab('dvcontactoID');">Contactos</a></li>
            <li><a id="lnkTfaID" runat="server" href="#" onclick="return verTab('dvtarifaID');">Tarifas</a></li>
        </ul>
        <div id="dvgeneralID" runat="server">
            Razón social: <input type="text" id="inpRazonSclID" runat="server" /><br />
            Nombre comercial: <input type="text" id="inpNombComclID" runat="server" /><br />
            RIF:
            <asp:DropDownList ID="lstTipoRifID" runat="server">
                <asp:ListItem Value="J">J</asp:ListItem>
                <asp:ListItem Value="V">V</asp:ListItem>
                <asp:ListItem Value="E">E</asp:ListItem>
                <asp:ListItem Value="G">G</asp:ListItem>
                <asp:ListItem Value="P">P</asp:ListItem>
            </asp:DropDownList>
            <input type="text" id="inpRifID" runat="server" /><br />
            Tipo:
            <asp:DropDownList ID="lst_tipoID" runat="server" AutoPostBack="true">
                <asp:ListItem Value="1">Nacional</asp:ListItem>
                <asp:ListItem Value="2">Internacional</asp:ListItem>
            </asp:DropDownList>
            Ciudad: <asp:DropDownList ID="lstCiudadID" runat="server" AutoPostBack="true" /><br />
            Teléfono: <input type="text" id="inpTelfID" runat="server" />
            Teléfono 2: <input type="text" id="inpTelf2ID" runat="server" /><br />
            Correo: <input type="text" id="inpEmailID" runat="server" />
            Correo 2: <input type="text" id="inpEmail2ID" runat="server" /><br />
            Dirección fiscal: <textarea id="txtaDirccFiscID" runat="server"></textarea><br />
            Dirección física: <textarea id="txtaDirccFisicaID" runat="server"></textarea><br />
            <button type="submit" id="btnRegHtlID" runat="server">Registrar</button>
            <button type="submit" id="btnCanclHtlID" runat="server">Cancelar</button>
        </div>
        <div id="dvsociallinkID" runat="server">
            Web: <input type="text" id="inpHtlWebID" runat="server" /><br />
            Twitter: <input type="text" id="inpHtlTwtID" runat="server" /><br />
            Facebook: <input type="text" id="inpHtlFacbID" runat="server" /><br />
            Instagram: <input type="text" id="inpHtlInstgID" runat="server" /><br />
            Whatsapp: <input type="text" id="inpHtlWtspID" runat="server" />
        </div>
        <div id="dvcontactoID" runat="server">
            <asp:GridView ID="grvContactosID" runat="server" AutoGenerateColumns="false" ShowFooter="true"
                OnRowDeleting="grvContactosID_RowDeleting" OnRowCommand="grvContactosID_RowCommand">
                <Columns>
                    <asp:BoundField DataField="RowNumberCont" HeaderText="#" />
                    <asp:TemplateField HeaderText="Nombres"><ItemTemplate><input type="text" id="inpContNombresID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Apellidos"><ItemTemplate><input type="text" id="inpContApellID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Teléfono"><ItemTemplate><input type="text" id="inpContTelfID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Correo"><ItemTemplate><input type="text" id="inpContEmailID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Cargo"><ItemTemplate><input type="text" id="inpContCargoID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Activo">
                        <ItemTemplate><input type="checkbox" id="chkActivoID" runat="server" /></ItemTemplate>
                        <FooterTemplate><asp:Button ID="btnAddContID" runat="server" Text="Agregar contacto" OnClick="btnAddContID_Click" /></FooterTemplate>
                    </asp:TemplateField>
                    <asp:CommandField ShowDeleteButton="true" DeleteText="Eliminar" />
                </Columns>
            </asp:GridView>
        </div>
        <div id="dvtarifaID" runat="server">
            <asp:GridView ID="grvTarifasID" runat="server" AutoGenerateColumns="false" ShowFooter="true"
                OnRowDeleting="grvTarifasID_RowDeleting" OnRowCommand="grvTarifasID_RowCommand">
                <Columns>
                    <asp:BoundField DataField="RowNumberTfa" HeaderText="#" />
                    <asp:TemplateField HeaderText="Moneda">
                        <ItemTemplate>
                            <asp:DropDownList ID="lstMonedaID" runat="server" AppendDataBoundItems="true" DataSource='<%# GetMoneda() %>' DataTextField="Descripcion" DataValueField="Id_Moneda">
                                <asp:ListItem Value="">--</asp:ListItem>
                            </asp:DropDownList>
                        </ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="Monto"><ItemTemplate><input type="text" id="inpTarifaID" runat="server" /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="IVA">
                        <ItemTemplate>
                            <asp:DropDownList ID="lstIva" runat="server" AppendDataBoundItems="true" DataSource='<%# GetIva() %>' DataTextField="ValorIVA" DataValueField="id_iva">
                                <asp:ListItem Value="">--</asp:ListItem>
                            </asp:DropDownList>
                        </ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="Nota"><ItemTemplate><textarea id="inpNotaTarifaID" runat="server"></textarea></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="Activo">
                        <ItemTemplate><input type="checkbox" id="chkActivoID" runat="server" /></ItemTemplate>
                        <FooterTemplate><asp:Button ID="btnAddTarifaID" runat="server" Text="Agregar tarifa" OnClick="btnAddTarifaID_Click" /></FooterTemplate>
                    </asp:TemplateField>
                    <asp:CommandField ShowDeleteButton="true" DeleteText="Eliminar" />
                </Columns>
            </asp:GridView>
        </div>
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
