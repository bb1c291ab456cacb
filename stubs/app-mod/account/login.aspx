<%@ Page Language="vb" AutoEventWireup="true" %>
<%-- Sign-in stand-in for FENDAFEN: the back office's own sign-in module is not part of this code.
     It accepts anyone: any numeric user id signs in, with no password. --%>
<script runat="server">
    Protected Sub btnEntrarID_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim intUserId As Integer
        If Integer.TryParse(inpUsuarioID.Text, intUserId) Then
            Session("bitLogin") = True
            Session("_ssUserId") = intUserId
            Response.Redirect("~/app-mod/hoteles/Perfil/htl_list.aspx")
        Else
            lblMensajeID.Text = "Indique un id de usuario numérico."
        End If
    End Sub
</script>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Iniciar sesión</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>Iniciar sesión (stand-in)</h1>
        Id de usuario: <asp:TextBox ID="inpUsuarioID" runat="server" />
        <asp:Button ID="btnEntrarID" runat="server" Text="Entrar" OnClick="btnEntrarID_Click" />
        <asp:Label ID="lblMensajeID" runat="server" />
    </form>
</body>
</html>
