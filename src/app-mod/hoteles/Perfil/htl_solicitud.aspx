<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="htl_solicitud.aspx.vb" Inherits="FENDAFEN.htl_solicitud" %>
<%@ Register Src="ctr_header.ascx" TagPrefix="uc" TagName="ctr_header" %>
<%@ Register Src="ctr_mnLft.ascx" TagPrefix="uc" TagName="ctr_mnLft" %>
<%@ Register Src="ctr_footer.ascx" TagPrefix="uc" TagName="ctr_footer" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Solicitud de hotel</title>
</head>
<body>
    <form id="form1" runat="server">
        <uc:ctr_header ID="ctrHeaderID" runat="server" />
        <uc:ctr_mnLft ID="ctrMnLftID" runat="server" />
        <h1>Solicitud de hotel</h1>
        País: <asp:DropDownList ID="lstPaisID" runat="server" /><br />
        Empresa: <asp:DropDownList ID="lstEmpQvID" runat="server" /><br />
        Unidad de negocio: <asp:DropDownList ID="lstUndNgID" runat="server" /><br />
        Centro de costo: <asp:DropDownList ID="lstCCID" runat="server" /><br />
        Corporativo: <asp:DropDownList ID="lstCorpID" runat="server" /><br />
        Solicitante: <asp:DropDownList ID="lstlstCorpSolctID" runat="server" /><br />
        Ciudad de destino: <asp:DropDownList ID="lstCdaDestID" runat="server" /><br />
        Hotel: <asp:DropDownList ID="lstHotelID" runat="server" /><br />
        Tipo de habitación: <asp:DropDownList ID="lstTipoHabtID" runat="server" />
        <uc:ctr_footer ID="ctrFooter" runat="server" />
    </form>
</body>
</html>
