Imports Xunit

''' <summary>The page htl_edit loads a hotel, saves its header, adds contacts and rates, and sets their status.</summary>
Public Class EditarHotelTests
    ''' <summary>
    ''' xUnit builds a new instance per test, so the constructor gives each test a fresh login and a
    ''' newly registered hotel with one active contact, Ana, and one active rate, and leaves its
    ''' edit page open. Every change is then confirmed by reopening the detail or list page, not
    ''' just by reading the edit form.
    ''' </summary>
    Private ReadOnly nav As New Navegador()
    Private ReadOnly nombre As String = Navegador.Nuevo("Hotel Editable")
    Private ReadOnly id As Integer

    Public Sub New()
        nav.IniciarSesion()
        ' The rate tuple (7, 80, 1, True) reads back later as USD and 80.00, and the code 43 as
        ' VES, so the first item picks the currency and the second the amount.
        id = nav.RegistrarHotel(nombre, "1", "3", {("Ana", True)}, {("7", "80", "1", True)})
        nav.Abrir(Navegador.Perfil & "htl_edit.aspx?id=" & id)
    End Sub

    <Fact>
    Public Sub GuardarCabecera_ConservaTwitter_YCancelarRecarga()
        Dim campos As Dictionary(Of String, String) = nav.Campos()
        Assert.Equal(nombre, campos("inpNombComclID"))
        Assert.Equal("@hotel", campos("txtHtlTwitterID"))
        Assert.Equal("1", campos("lst_tipoID"))
        Assert.Equal("3", campos("lstCiudadID"))
        Assert.Equal({"Caracas", "Maracaibo", "Valencia"}, nav.Opciones("lstCiudadID"))

        ' Tipo 1 lists Caracas, Maracaibo and Valencia; posting tipo 2 with the list as the target
        ' swaps in Bogota, Cartagena and Ciudad de Panama.
        nav.Enviar(New Dictionary(Of String, String) From {{"lst_tipoID", "2"}}, "lst_tipoID")
        Assert.Equal({"Bogota", "Cartagena", "Ciudad de Panama"}, nav.Opciones("lstCiudadID"))
        ' City 4 is saved and shows as Bogota on the detail page, while Twitter must stay @hotel
        ' even though it is not posted here.
        nav.Enviar(New Dictionary(Of String, String) From {{"inpNombComclID", nombre & " II"}, {"inpTelf2ID", "0414-1112233"}, {"lstCiudadID", "4"}}, "lnkActHtlID")
        Assert.True(nav.Visible("dvAlertOkID"))
        Assert.False(nav.Visible("dvAlertErrID"))

        ' Cancel is posted with unsaved text, and the form must show the saved name again.
        nav.Enviar(New Dictionary(Of String, String) From {{"inpNombComclID", "Sin guardar"}}, "lnkCanclrHtlID")
        Assert.Equal(nombre & " II", nav.Campos()("inpNombComclID"))

        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)
        Assert.Equal(nombre & " II", nav.Texto("txtHtlNombreID"))
        Assert.Equal("Bogota", nav.Texto("txtHtlCiudadID"))
        Assert.Equal("0414-1112233", nav.Texto("txtHtlTelf02ID"))
        Assert.Equal("@hotel", nav.Texto("txtHtlTwitterID"))
        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        ' After the move to tipo 2, column 3 of this hotel's list row reads NO.
        Assert.Equal("NO", nav.Filas("grvHotelesID").Single(Function(f) f(0) = CStr(id))(3))
    End Sub

    <Fact>
    Public Sub AgregarContactoYTarifa()
        Assert.Equal({"USD", "VES"}, nav.Opciones("lstTfaNwMdaID"))
        Assert.Equal({"16.00", "8.00"}, nav.Opciones("lstTfaNwIvaID"))

        nav.Enviar(New Dictionary(Of String, String) From {{"inpContNwNombId", "Marta"}, {"inpContNwApellID", "Rojas"}, {"inpContNwEmailID", "marta@hotel.example"}, {"btnAdContID", ""}})
        Assert.True(nav.Visible("dvAlertContOkID"))
        Assert.Equal({"Ana", "Marta"}, nav.Filas("grvContxHtlID").Select(Function(f) f(1)))

        nav.Enviar(New Dictionary(Of String, String) From {{"lstTfaNwMdaID", "43"}, {"inpTfaNwMontoID", "250.75"}, {"lstTfaNwIvaID", "2"}, {"btnAdTfaID", ""}})
        Assert.True(nav.Visible("dvAlertTfaOkID"))
        Assert.Equal({"USD|80.00", "VES|250.75"}, nav.Filas("grvTfaxHtlID").Select(Function(f) f(1) & "|" & f(2)))

        nav.Enviar(New Dictionary(Of String, String) From {{"inpTfaNwMontoID", ""}, {"btnAdTfaID", ""}})
        Assert.True(nav.Visible("dvAlertTfaErrID"))
        Assert.False(nav.Visible("dvAlertTfaOkID"))

        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)
        Assert.Equal({"Ana|Activo", "Marta|Activo"}, nav.Filas("grvContxHtlID").Select(Function(f) f(1) & "|" & f(6)))
        Assert.Equal(2, nav.Filas("grvTarifaxHtl").Count)
    End Sub

    <Fact>
    Public Sub GuardarEstatusDeContactosYTarifas()
        ' quitar leaves the first row's checkbox out of the post, the way a browser omits an
        ' unchecked box, so saving marks that contact inactive.
        nav.Enviar(New Dictionary(Of String, String) From {{"btnActContID", "Guardar"}}, quitar:={"grvContxHtlID$ctl02$chkAccept"})
        nav.Enviar(New Dictionary(Of String, String) From {{"btnActTfaID", "Guardar"}}, quitar:={"grvTfaxHtlID$ctl02$chkTfaActivoID"})
        ' The rate checkbox is still missing from the form fields after the save.
        Assert.False(nav.Campos().ContainsKey("grvTfaxHtlID$ctl02$chkTfaActivoID"))

        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)
        ' Single() also proves that the hotel still has exactly one contact and one rate.
        Assert.Equal("Inactivo", nav.Filas("grvContxHtlID").Single()(6))
        Assert.Equal("Inactivo", nav.Filas("grvTarifaxHtl").Single()(4))
    End Sub
End Class
