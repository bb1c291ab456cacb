<%@ Control Language="vb" AutoEventWireup="false" CodeBehind="ctr_footer.ascx.vb" Inherits="FENDAFEN.ctr_footer" %>
<div class="footer">FENDAFEN - Registro de hoteles</div>
