<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="ctr_header.ascx.vb" Inherits="FENDAFEN.ctr_header" %>
<div class="header">
    <strong>FENDAFEN</strong> | Hoteles
    <a id="lnkSalirID" runat="server" href="#">Salir</a>
</div>
