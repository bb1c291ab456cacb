Imports System.IO
Imports Microsoft.Data.Sqlite
Imports Xunit

''' <summary>The page nuevo_htl registers a hotel with its contacts and rates.</summary>
Public Class NuevoHotelTests
    Private ReadOnly nav As New Navegador()

    <Fact>
    Public Sub RegistrarHotel_ConContactosYTarifas()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "nuevo_htl.aspx")
        ' These cities belong to the default type.
        Assert.Equal({"Caracas", "Maracaibo", "Valencia"}, nav.Opciones("lstCiudadID"))
        ' Changing the type posts lst_tipoID as event target, and the page reloads the cities for
        ' type 2.
        nav.Enviar(New Dictionary(Of String, String) From {{"lst_tipoID", "2"}}, "lst_tipoID")
        Assert.Equal({"Bogota", "Cartagena", "Ciudad de Panama"}, nav.Opciones("lstCiudadID"))

        ' Three contact rows, the middle one deleted: the rows left are numbered 1, 2 and keep their values.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvContactosID$ctl02$inpContNombresID", "Ana"}, {"grvContactosID$ctl02$chkActivoID", "on"},
            {"grvContactosID$ctl03$btnAddContID", "Agregar contacto"}})
        ' The second row, named "Borrar", is filled while ctl04's button adds a third row.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvContactosID$ctl03$inpContNombresID", "Borrar"}, {"grvContactosID$ctl04$btnAddContID", "Agregar contacto"}})
        ' Berta is typed into the third row in the same request that deletes row index 1
        ' (zero-based), the "Borrar" row.
        nav.Enviar(New Dictionary(Of String, String) From {{"grvContactosID$ctl04$inpContNombresID", "Berta"}}, "grvContactosID", "Delete$1")
        ' SkipLast(1) drops the footer row, and the first cell holds the row number, renumbered
        ' after the delete.
        Assert.Equal({"1", "2"}, nav.Filas("grvContactosID").SkipLast(1).Select(Function(f) f(0)))
        ' Berta moved from ctl04 into ctl03 with her value kept.
        Assert.Equal({"Ana", "Berta"}, {nav.Campos()("grvContactosID$ctl02$inpContNombresID"), nav.Campos()("grvContactosID$ctl03$inpContNombresID")})

        ' Currencies 7 and 43 and the active IVA rates fill the rate lists.
        Assert.Equal({"--", "USD Dolar", "VES Bolivar"}, nav.Opciones("grvTarifasID$ctl02$lstMonedaID"))
        Assert.Equal({"--", "16.00", "8.00"}, nav.Opciones("grvTarifasID$ctl02$lstIva"))
        ' Fills and ticks the first rate row and adds a second through ctl03's footer button.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvTarifasID$ctl02$lstMonedaID", "7"}, {"grvTarifasID$ctl02$inpTarifaID", "120.50"}, {"grvTarifasID$ctl02$lstIva", "1"},
            {"grvTarifasID$ctl02$chkActivoID", "on"}, {"grvTarifasID$ctl03$btnAddTarifaID", "Agregar tarifa"}})
        ' An exact match on the attribute order the page writes for the open tab.
        Assert.True(nav.Html.Contains("id=""dvtarifaID"" class=""active"" style=""display:block;"""), "the rate tab stays open")
        nav.Enviar(New Dictionary(Of String, String) From {{"grvTarifasID$ctl03$inpTarifaID", "1"}, {"grvTarifasID$ctl04$btnAddTarifaID", "Agregar tarifa"}})
        ' No values, only the delete of row index 1, the row with amount 1.
        nav.Enviar(New Dictionary(Of String, String), "grvTarifasID", "Delete$1")
        Assert.Equal({"1", "2"}, nav.Filas("grvTarifasID").SkipLast(1).Select(Function(f) f(0)))
        Assert.Equal("120.50", nav.Campos()("grvTarifasID$ctl02$inpTarifaID"))

        Dim nombre As String = Navegador.Nuevo("Hotel Nuevo")
        ' The second rate row is left unticked, so it is stored inactive. Berta's contact was
        ' never ticked either, and city 5 under type 2 shows as Cartagena below.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvTarifasID$ctl03$lstMonedaID", "43"}, {"grvTarifasID$ctl03$inpTarifaID", "3000"}, {"grvTarifasID$ctl03$lstIva", "2"},
            {"inpNombComclID", nombre}, {"inpRazonSclID", "Nuevo C.A."}, {"inpRifID", "987"}, {"lstCiudadID", "5"},
            {"inpHtlFacbID", "fb.com/nuevo"}, {"inpHtlWebID", "www.nuevo.example"}, {"btnRegHtlID", ""}})
        Assert.True(nav.Visible("dvAlertOkID"))
        Assert.False(nav.Visible("dvAlertErrID"))
        ' After success the page empties the form back to one blank contact row.
        Assert.Equal("", nav.Campos()("inpNombComclID"))
        Assert.Single(nav.Filas("grvContactosID").SkipLast(1))

        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        ' Single also proves the hotel was registered once.
        Dim id As String = nav.Filas("grvHotelesID").Single(Function(f) f(1) = nombre)(0)
        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)
        Assert.Equal("Cartagena", nav.Texto("txtHtlCiudadID"))
        ' The RIF was posted as "987" and the detail page shows it as "J987".
        Assert.Equal("J987", nav.Texto("txtHtlRifID"))
        ' Column 1 holds the contact's name and column 6 the active state.
        Assert.Equal({"Ana|Activo", "Berta|Inactivo"}, nav.Filas("grvContxHtlID").Select(Function(f) f(1) & "|" & f(6)))
        ' Columns 1 to 4 hold currency, amount, IVA and state; the amount 3000 shows as "3000.00".
        Assert.Equal({"USD|120.50|16.00|Activo", "VES|3000.00|8.00|Inactivo"}, nav.Filas("grvTarifaxHtl").Select(Function(f) String.Join("|", f.Skip(1).Take(4))))

        ' No page shows Facebook, so both social fields are read from the database.
        Using db As New SqliteConnection("Data Source=" & Path.Combine(Navegador.CarpetaRun(), "QVTAG.db"))
            db.Open()
            Using cmd As SqliteCommand = db.CreateCommand()
                ' In SQLite || concatenates, and a NULL in either column makes the whole result
                ' NULL, so the assertion fails.
                cmd.CommandText = "SELECT Facebook || '|' || Web FROM QV_ListadoHoteles WHERE ID_Hoteles = @id"
                cmd.Parameters.AddWithValue("@id", CInt(id))
                Assert.Equal("fb.com/nuevo|www.nuevo.example", CStr(cmd.ExecuteScalar()))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TarifaSinMonto_MuestraElErrorYConservaElFormulario()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "nuevo_htl.aspx")
        Dim nombre As String = Navegador.Nuevo("Hotel Sin Monto")
        ' The rate row has a currency and an IVA rate but no amount.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvContactosID$ctl02$inpContNombresID", "Ana"}, {"grvTarifasID$ctl02$lstMonedaID", "7"}, {"grvTarifasID$ctl02$inpTarifaID", ""},
            {"grvTarifasID$ctl02$lstIva", "1"}, {"inpNombComclID", nombre}, {"inpRifID", "1"}, {"lstCiudadID", "1"}, {"btnRegHtlID", ""}})
        Assert.True(nav.Visible("dvAlertErrID"))
        Assert.False(nav.Visible("dvAlertOkID"))
        ' The error keeps what was typed, both the header and the contact row.
        Assert.Equal(nombre, nav.Campos()("inpNombComclID"))
        Assert.Equal("Ana", nav.Campos()("grvContactosID$ctl02$inpContNombresID"))
    End Sub

    <Fact>
    Public Sub TarifasEnBlanco_MuestraElOkYRegistraUnaVez()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "nuevo_htl.aspx")
        Dim nombre As String = Navegador.Nuevo("Hotel Sin Tarifa")
        ' No rate field is posted, so the rate row stays blank.
        nav.Enviar(New Dictionary(Of String, String) From {
            {"grvContactosID$ctl02$inpContNombresID", "Luis"}, {"inpNombComclID", nombre}, {"inpRifID", "40"}, {"lstCiudadID", "1"}, {"btnRegHtlID", ""}})
        Assert.True(nav.Visible("dvAlertOkID"))
        Assert.False(nav.Visible("dvAlertErrID"))
        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        ' Exactly one list row has the name.
        Assert.Single(nav.Filas("grvHotelesID").Where(Function(f) f(1) = nombre))
    End Sub

    <Fact>
    Public Sub Cancelar_VaciaElFormulario()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "nuevo_htl.aspx")
        ' Types a name and switches the type in one postback, so that Cancel has both to reset.
        nav.Enviar(New Dictionary(Of String, String) From {{"inpNombComclID", "Sin guardar"}, {"lst_tipoID", "2"}}, "lst_tipoID")
        nav.Enviar(New Dictionary(Of String, String) From {{"btnCanclHtlID", ""}})
        Assert.Equal("", nav.Campos()("inpNombComclID"))
        ' Cancel also puts the type back to its default "1".
        Assert.Equal("1", nav.Campos()("lst_tipoID"))
    End Sub
End Class
