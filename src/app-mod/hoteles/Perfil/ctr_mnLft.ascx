<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="ctr_mnLft.ascx.vb" Inherits="FENDAFEN.ctr_mnLft" %>
<ul class="menu">
    <li><a id="lnkListHtlID" runat="server" href="#">Listado de hoteles</a></li>
    <li><a id="lnkNwHtlID" runat="server" href="#">Nuevo hotel</a></li>
</ul>
