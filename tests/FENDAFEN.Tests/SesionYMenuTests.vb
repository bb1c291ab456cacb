Imports Xunit

''' <summary>The sign-in check of the pages, sign-out, and the side menu.</summary>
Public Class SesionYMenuTests
    Private ReadOnly nav As New Navegador()

    <Theory>
    <InlineData("htl_list.aspx")>
    <InlineData("htl_detalle.aspx?id=1")>
    <InlineData("htl_edit.aspx?id=1")>
    <InlineData("nuevo_htl.aspx")>
    Public Sub SinSesion_VaAlLogin(pagina As String)
        ' Each page, opened without a session, redirects to the login, and Url records the
        ' redirect.
        nav.Abrir(Navegador.Perfil & pagina)
        Assert.EndsWith("/app-mod/account/login.aspx", nav.Url)
    End Sub

    <Fact>
    Public Sub IniciarYCerrarSesion()
        nav.Abrir("/app-mod/account/login.aspx")
        ' The user "uno" is refused and the page stays on the login.
        nav.Enviar(New Dictionary(Of String, String) From {{"inpUsuarioID", "uno"}, {"btnEntrarID", "Entrar"}})
        Assert.EndsWith("/login.aspx", nav.Url)

        ' A valid login lands on htl_list.
        nav.IniciarSesion()
        Assert.EndsWith(Navegador.Perfil & "htl_list.aspx", nav.Url)

        ' The sign-out link lives in the header control, so its postback target carries the
        ' container prefix ctrHeaderID$.
        nav.Enviar(New Dictionary(Of String, String), "ctrHeaderID$lnkSalirID")
        Assert.EndsWith("/app-mod/account/login.aspx", nav.Url)
        ' The session is gone, so the list redirects to the login again.
        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        Assert.EndsWith("/app-mod/account/login.aspx", nav.Url)
    End Sub

    <Fact>
    Public Sub Menu_AbreListadoYNuevoHotel()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=1")
        ' The left menu's links post back from any page that holds the menu; here the detail page
        ' is used.
        nav.Enviar(New Dictionary(Of String, String), "ctrMnLftID$lnkNwHtlID")
        Assert.EndsWith(Navegador.Perfil & "nuevo_htl.aspx", nav.Url)
        nav.Enviar(New Dictionary(Of String, String), "ctrMnLftID$lnkListHtlID")
        Assert.EndsWith(Navegador.Perfil & "htl_list.aspx", nav.Url)
    End Sub
End Class
