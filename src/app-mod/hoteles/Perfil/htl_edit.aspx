<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="htl_edit.aspx.vb" Inherits="FENDAFEN.htl_edit" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Editar hotel</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <h1>Editar hotel</h1>
        <a id="lnkActHtlID" runat="server" href="#">Guardar</a>
        <a id="lnkCanclrHtlID" runat="server" href="#">Cancelar</a>
        <div id="dvAlertOkID" runat="server" class="alert-ok">Hotel actualizado.</div>
        <div id="dvAlertErrID" runat="server" class="alert-error">No se pudo cargar o actualizar el hotel.</div>
        <div>
            Razón social: <input type="text" id="inpRazonSclID" runat="server" /><br />
            Nombre comercial: <input type="text" id="inpNombComclID" runat="server" /><br />
            Dirección fiscal: <textarea id="txtaDirccFiscID" runat="server"></textarea><br />
            Dirección física: <textarea id="txtaDirccFisicaID" runat="server"></textarea><br />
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
            Ciudad: <asp:DropDownList ID="lstCiudadID" runat="server" /><br />
            Teléfono: <input type="text" id="inpTelfID" runat="server" />
            Teléfono 2: <input type="text" id="inpTelf2ID" runat="server" /><br />
            Correo: <input type="text" id="inpEmailID" runat="server" />
            Correo 2: <input type="text" id="inpEmail2ID" runat="server" /><br />
            Twitter: <input type="text" id="txtHtlTwitterID" runat="server" />
            Whatsapp: <input type="text" id="txtHtlWhspID" runat="server" />
            Instagram: <input type="text" id="txtHtlInstgID" runat="server" />
            Facebook: <input type="text" id="txtHtlFacbkID" runat="server" />
            Web: <input type="text" id="txtHtlWebID" runat="server" /><br />
            <asp:CheckBox ID="chkActivoHtlID" runat="server" Text="Activo" />
        </div>
        <h2>Contactos <a id="A1" runat="server" href="#nuevo-contacto">Nuevo</a></h2>
        <div id="dvAlertContOkID" runat="server" class="alert-ok">Contacto agregado.</div>
        <div id="dvAlertContErrID" runat="server" class="alert-error">No se pudo agregar el contacto.</div>
        <asp:GridView ID="grvContxHtlID" runat="server" AutoGenerateColumns="false"
            OnRowCommand="grvContxHtlID_RowCommand" OnRowDeleting="grvContxHtlID_RowDeleting" OnRowDataBound="grvContxHtlID_RowDataBound"
            OnRowEditing="grvContxHtlID_RowEditing" OnRowUpdating="grvContxHtlID_RowUpdating" OnRowCancelingEdit="grvContxHtlID_RowCancelingEdit">
            <Columns>
                <asp:BoundField DataField="Id_HtlContactos" HeaderText="ID" />
                <asp:BoundField DataField="Nombres" HeaderText="Nombres" />
                <asp:BoundField DataField="Apellidos" HeaderText="Apellidos" />
                <asp:BoundField DataField="Telefono" HeaderText="Teléfono" />
                <asp:BoundField DataField="Email" HeaderText="Correo" />
                <asp:BoundField DataField="Cargo" HeaderText="Cargo" />
                <asp:TemplateField HeaderText="Activo">
                    <ItemTemplate><asp:CheckBox ID="chkAccept" runat="server" Checked='<%# Eval("Activo").ToString() = "True" %>' /></ItemTemplate>
                </asp:TemplateField>
            </Columns>
        </asp:GridView>
        <asp:Button ID="btnActContID" runat="server" Text="Guardar estatus de contactos" OnClick="btnActContID_Click" />
        <h2>Tarifas <a id="A2" runat="server" href="#nueva-tarifa">Nueva</a></h2>
        <div id="dvAlertTfaOkID" runat="server" class="alert-ok">Tarifa agregada.</div>
        <div id="dvAlertTfaErrID" runat="server" class="alert-error">No se pudo agregar la tarifa.</div>
        <asp:GridView ID="grvTfaxHtlID" runat="server" AutoGenerateColumns="false">
            <Columns>
                <asp:BoundField DataField="Id_Tarifa" HeaderText="ID" />
                <asp:BoundField DataField="Codigo" HeaderText="Moneda" />
                <asp:BoundField DataField="Monto" HeaderText="Monto" />
                <asp:BoundField DataField="ValorIVA" HeaderText="IVA" />
                <asp:TemplateField HeaderText="Activo">
                    <ItemTemplate><asp:CheckBox ID="chkTfaActivoID" runat="server" Checked='<%# Eval("Activo").ToString() = "True" %>' /></ItemTemplate>
                </asp:TemplateField>
                <asp:BoundField DataField="Observacion" HeaderText="Nota" />
            </Columns>
        </asp:GridView>
        <asp:Button ID="btnActTfaID" runat="server" Text="Guardar estatus de tarifas" OnClick="btnActTfaID_Click" />
        <h3 id="nuevo-contacto">Nuevo contacto</h3>
        Nombres: <input type="text" id="inpContNwNombId" runat="server" />
        Apellidos: <input type="text" id="inpContNwApellID" runat="server" />
        Correo: <input type="text" id="inpContNwEmailID" runat="server" />
        Teléfono: <input type="text" id="inpContNwTelfID" runat="server" />
        Cargo: <input type="text" id="inpContNwCargoID" runat="server" />
        <asp:CheckBox ID="chkContNwActID" runat="server" Text="Activo" Checked="true" />
        <button type="submit" id="btnAdContID" runat="server">Agregar contacto</button>
        <h3 id="nueva-tarifa">Nueva tarifa</h3>
        Moneda: <asp:DropDownList ID="lstTfaNwMdaID" runat="server" />
        Monto: <input type="text" id="inpTfaNwMontoID" runat="server" />
        IVA: <asp:DropDownList ID="lstTfaNwIvaID" runat="server" />
        Nota: <textarea id="txaTfaNwNotaID" runat="server"></textarea>
        <asp:CheckBox ID="chkTfaNwActID" runat="server" Text="Activo" Checked="true" />
        <button type="submit" id="btnAdTfaID" runat="server">Agregar tarifa</button>
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
