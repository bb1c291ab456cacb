Imports Xunit

''' <summary>The hotel list and the hotel detail.</summary>
Public Class ListadoYDetalleTests
    ''' <summary>
    ''' Each test logs in, registers hotels under new names and checks what the list and detail
    ''' pages show for them. Rows are found by name, not by position, because hotels from other
    ''' tests share the same list. Navigation by postback is checked through the URL it ends on.
    ''' </summary>
    Private ReadOnly nav As New Navegador()

    <Fact>
    Public Sub Listado_MuestraNacionalYEstatus_YAbreElDetalle()
        nav.IniciarSesion()
        Dim nacional As String = Navegador.Nuevo("Hotel Nacional")
        Dim internacional As String = Navegador.Nuevo("Hotel Internacional")
        Dim idNacional As Integer = nav.RegistrarHotel(nacional, "1", "2", {("Ana", True)}, {("7", "10", "1", True)})
        Dim idInternacional As Integer = nav.RegistrarHotel(internacional, "2", "6", {("Luis", True)}, {("43", "20", "2", True)})
        nav.Abrir(Navegador.Perfil & "htl_edit.aspx?id=" & idInternacional)
        ' Posting the save link with chkActivoHtlID left out makes the international hotel
        ' inactive, and the list then shows it as Inactivo.
        nav.Enviar(New Dictionary(Of String, String), "lnkActHtlID", quitar:={"chkActivoHtlID"})

        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        Dim filas As List(Of String()) = nav.Filas("grvHotelesID")
        ' Columns 0 to 5 are id, name, city, national flag, Rif and status. Tipo 1 with city 2
        ' gives Maracaibo and SI; tipo 2 with city 6 gives Ciudad de Panama and NO.
        Assert.Equal({CStr(idNacional), nacional, "Maracaibo", "SI", "J12345678", "Activo"}, filas.Single(Function(f) f(1) = nacional).Take(6))
        Assert.Equal({CStr(idInternacional), internacional, "Ciudad de Panama", "NO", "J12345678", "Inactivo"}, filas.Single(Function(f) f(1) = internacional).Take(6))

        ' The command argument is the row index, taken from the hotel's position among the parsed
        ' rows.
        nav.Enviar(New Dictionary(Of String, String), "grvHotelesID", "cmnDetalleHtl$" & filas.FindIndex(Function(f) f(1) = internacional))
        Assert.EndsWith(Navegador.Perfil & "htl_detalle.aspx?id=" & idInternacional, nav.Url)
        Assert.Equal(internacional, nav.Texto("txtHtlNombreID"))
    End Sub

    <Fact>
    Public Sub Detalle_MuestraCabeceraContactosYTarifas_YEnlazaLaEdicion()
        ' Logs in as user 2, who is expected to show as Luis Gomez, the registrant, on the detail
        ' page.
        nav.IniciarSesion("2")
        Dim nombre As String = Navegador.Nuevo("Hotel Detalle")
        ' The extra dictionary adds form fields to the registration, and the email and physical
        ' address are read back below.
        Dim id As Integer = nav.RegistrarHotel(nombre, "1", "1", {("Ana", True), ("Luis", False)}, {("7", "99.90", "1", True), ("43", "150", "2", False)},
                                               New Dictionary(Of String, String) From {{"inpEmailID", "reservas@hotel.example"}, {"txtaDirccFisicaID", "Av. Principal"}})
        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)

        Assert.Equal(nombre, nav.Texto("txtHtlNombreID"))
        Assert.Equal("Caracas", nav.Texto("txtHtlCiudadID"))
        Assert.Equal("Venezuela", nav.Texto("txtHtlPaisID"))
        Assert.Equal(CStr(id), nav.Texto("txtHtlidID"))
        Assert.Equal("Activo", nav.Texto("txtHtlStatusID"))
        ' The razon social is expected to be the name plus " C.A.", and Twitter to be @hotel,
        ' though neither is passed in this test.
        Assert.Equal(nombre & " C.A.", nav.Texto("txtHtlRsID"))
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), nav.Texto("txtHtlFecRegID"))
        Assert.Equal("Luis Gomez", nav.Texto("txtHtlRegID"))
        Assert.Equal("reservas@hotel.example", nav.Texto("txtHtlEmailID"))
        Assert.Equal("Av. Principal", nav.Texto("txtHtlDccFisicaID"))
        Assert.Equal("@hotel", nav.Texto("txtHtlTwitterID"))
        Assert.Equal({"Ana|Activo", "Luis|Inactivo"}, nav.Filas("grvContxHtlID").Select(Function(f) f(1) & "|" & f(6)))
        ' The rate 99.90 with item 1 shows 16.00 IVA, and 150 with item 2 shows as 150.00 with
        ' 8.00. The inactive contact and rate still have their rows.
        Assert.Equal({"USD|99.90|16.00|Activo", "VES|150.00|8.00|Inactivo"}, nav.Filas("grvTarifaxHtl").Select(Function(f) String.Join("|", f.Skip(1).Take(4))))

        nav.Enviar(New Dictionary(Of String, String), "lnkHtlEditID")
        Assert.EndsWith(Navegador.Perfil & "htl_edit.aspx?id=" & id, nav.Url)
    End Sub
End Class
