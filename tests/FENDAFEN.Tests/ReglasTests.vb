Imports System.IO
Imports Microsoft.Data.Sqlite
Imports Xunit

''' <summary>The rules the pages rest on, for data that no page writes: flags left NULL.</summary>
Public Class ReglasTests
    Private ReadOnly nav As New Navegador()

    <Fact>
    Public Sub EstatusNulo_SeMuestraSinClasificar_YNoSeEdita()
        Dim nombre As String = Navegador.Nuevo("Hotel Nulo")
        Dim id As Long
        Using db As New SqliteConnection("Data Source=" & Path.Combine(Navegador.CarpetaRun(), "QVTAG.db"))
            db.Open()
            Using cmd As SqliteCommand = db.CreateCommand()
                ' Only name, city and creator are given, so the active and status flags stay NULL.
                ' last_insert_rowid() in the same batch returns the new row's id.
                cmd.CommandText = "INSERT INTO QV_ListadoHoteles (Nombre, Id_CiudadHtl, CreadoPor) VALUES (@nombre, 1, 1); SELECT last_insert_rowid();"
                cmd.Parameters.AddWithValue("@nombre", nombre)
                id = CLng(cmd.ExecuteScalar())
                ' @nombre stays bound from the first statement and is unused by this batch.
                cmd.CommandText = "INSERT INTO QV_HtlContactos (Id_Hoteles, Nombres) VALUES (@id, 'Ana');" &
                    " INSERT INTO QV_HtlTarifa (Id_Hoteles, Id_Moneda, Monto, Id_Iva) VALUES (@id, 7, 10, 1);"
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
            End Using
        End Using

        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "htl_list.aspx")
        Dim fila As String() = nav.Filas("grvHotelesID").Single(Function(f) f(1) = nombre)
        ' For the NULL flags the list shows "?" in column 3 and "s/c" in column 5.
        Assert.Equal("?", fila(3))
        Assert.Equal("s/c", fila(5))
        nav.Abrir(Navegador.Perfil & "htl_detalle.aspx?id=" & id)
        ' The detail grids show "s/c" for the contact's and the rate's NULL active flags.
        Assert.Equal("s/c", nav.Filas("grvContxHtlID").Single()(6))
        Assert.Equal("s/c", nav.Filas("grvTarifaxHtl").Single()(4))

        ' htl_edit cannot load the NULL flags: it shows its error alert and offers no save.
        nav.Abrir(Navegador.Perfil & "htl_edit.aspx?id=" & id)
        Assert.True(nav.Visible("dvAlertErrID"))
        Assert.False(nav.Visible("lnkActHtlID"))
    End Sub
End Class
