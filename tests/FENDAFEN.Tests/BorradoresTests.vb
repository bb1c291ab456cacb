Imports Xunit

''' <summary>The draft pages as written.</summary>
Public Class BorradoresTests
    ''' <summary>
    ''' Checks the draft pages by posting form fields to them and reading back grid rows, field
    ''' values and raw HTML. xUnit builds a new instance for every test, so each test has its own
    ''' Navegador and opens its page before posting to it.
    ''' </summary>
    Private ReadOnly nav As New Navegador()

    <Theory>
    <InlineData("htl_nuevo.aspx")>
    <InlineData("test.aspx")>
    Public Sub AgregarYEliminarFilasDeContacto(pagina As String)
        nav.Abrir(Navegador.Perfil & pagina)
        For Each nombre As String In {"Ana", "Luis"}
            ' The row prefix comes from the current row count less one, so each pass fills the
            ' last row of the grid before pressing the add button.
            Dim fila As String = "grvContHtlID$" & Navegador.Ctl(nav.Filas("grvContHtlID").Count - 1) & "$"
            nav.Enviar(New Dictionary(Of String, String) From {{fila & "inpContNameID", nombre}, {fila & "inpContEmailID", nombre & "@hotel.example"}, {"btnAddContID", "Agregar contacto"}})
        Next
        ' Two additions ending with three rows means one row was there at the start and each add
        ' appends one.
        Assert.Equal(3, nav.Filas("grvContHtlID").Count)

        ' Deletes row 0 (Ana) while typing Marta into ctl04, the third row. The assertions below
        ' expect the first column renumbered to 1 and 2, Luis moved up to ctl02 with his email,
        ' and the typed Marta kept and moved to ctl03.
        nav.Enviar(New Dictionary(Of String, String) From {{"grvContHtlID$ctl04$inpContNameID", "Marta"}}, "grvContHtlID", "Delete$0")
        Assert.Equal({"1", "2"}, nav.Filas("grvContHtlID").Select(Function(f) f(0)))
        Dim campos As Dictionary(Of String, String) = nav.Campos()
        Assert.Equal({"Luis", "Marta"}, {campos("grvContHtlID$ctl02$inpContNameID"), campos("grvContHtlID$ctl03$inpContNameID")})
        Assert.Equal("Luis@hotel.example", campos("grvContHtlID$ctl02$inpContEmailID"))
    End Sub

    <Theory>
    <InlineData("Test1.aspx", "DropDownList1", "dos", "DropDownList1", "alert(""dos"");")>
    <InlineData("blank.aspx", "Button1", "Button1", "", "alert('test');")>
    <InlineData("htl_nuevo.aspx", "Button1", "Button1", "", "alert('hola');")>
    Public Sub ElPostbackMuestraUnAlert(pagina As String, campo As String, valor As String, destino As String, alerta As String)
        nav.Abrir(Navegador.Perfil & pagina)
        ' The button cases post the button's name as its own value with an empty target, while the
        ' dropdown case also names the list as the target.
        nav.Enviar(New Dictionary(Of String, String) From {{campo, valor}}, destino)
        Assert.Contains(alerta, nav.Html)
    End Sub

    <Fact>
    Public Sub Solicitud_AbreConSusListas()
        ' Only this test starts a session before opening its page.
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "htl_solicitud.aspx")
        For Each lista As String In {"lstPaisID", "lstEmpQvID", "lstUndNgID", "lstCCID", "lstCorpID", "lstlstCorpSolctID", "lstCdaDestID", "lstHotelID", "lstTipoHabtID"}
            ' Each list is found only by its opening select tag, so its options are not checked.
            Assert.Contains("<select name=""" & lista & """", nav.Html)
        Next
    End Sub
End Class
