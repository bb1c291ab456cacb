Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>Job 7: the draft pages as written.</summary>
Public Class BorradoresTests
    Private ReadOnly nav As New Navegador()

    <Theory>
    <InlineData("htl_nuevo.aspx")>
    <InlineData("test.aspx")>
    Public Sub AgregarYEliminarFilasDeContacto(pagina As String)
        nav.Abrir(Navegador.Perfil & pagina)
        For Each nombre As String In {"Ana", "Luis"}
            Dim fila As String = "grvContHtlID$" & Navegador.Ctl(nav.Filas("grvContHtlID").Count - 1) & "$"
            nav.Enviar(New Dictionary(Of String, String) From {{fila & "inpContNameID", nombre}, {fila & "inpContEmailID", nombre & "@hotel.example"}, {"btnAddContID", "Agregar contacto"}})
        Next
        Assert.Equal(3, nav.Filas("grvContHtlID").Count)

        nav.Enviar(New Dictionary(Of String, String) From {{"grvContHtlID$ctl04$inpContNameID", "Marta"}}, "grvContHtlID", "Delete$0")
        Assert.Equal({"1", "2"}, nav.Filas("grvContHtlID").Select(Function(f) f(0)))
        Dim campos As Dictionary(Of String, String) = nav.Campos()
        Assert.Equal({"Luis", "Marta"}, {campos("grvContHtlID$ctl02$inpContNameID"), campos("grvContHtlID$ctl03$inpContNameID")})
        Assert.Equal("Luis@hotel.example", campos("grvContHtlID$ctl02$inpContEmailID"))
    End Sub

    <Theory>
    <InlineData("Test1.aspx", "DropDownList1", "dos", "DropDownList1")>
    <InlineData("blank.aspx", "Button1", "Button1", "")>
    <InlineData("htl_nuevo.aspx", "Button1", "Button1", "")>
    Public Sub ElPostbackMuestraUnMsgBox(pagina As String, campo As String, valor As String, destino As String)
        nav.Abrir(Navegador.Perfil & pagina)
        Dim peticion As Task(Of Net.Http.HttpResponseMessage) = nav.EnviarSinEsperar(New Dictionary(Of String, String) From {{campo, valor}}, destino)
        ' The request ends only when the box is closed; Return is sent until it is.
        Dim visto As Boolean = False
        Dim limite As Date = Date.Now.AddSeconds(60)
        While Not peticion.IsCompleted AndAlso Date.Now < limite
            Dim ventana As String = Xdotool("search --onlyvisible --name ^FENDAFEN$").Split(ControlChars.Lf)(0)
            If ventana <> "" Then
                visto = True
                Xdotool("key --window " & ventana & " Return")
            End If
            Threading.Thread.Sleep(300)
        End While
        Assert.True(visto, "no message box; the page answered: " & If(peticion.IsCompleted, peticion.Result.Content.ReadAsStringAsync().Result, "nothing"))
        nav.Leer(peticion.Result)
    End Sub

    <Fact>
    Public Sub Solicitud_AbreConSusListas()
        nav.IniciarSesion()
        nav.Abrir(Navegador.Perfil & "htl_solicitud.aspx")
        For Each lista As String In {"lstPaisID", "lstEmpQvID", "lstUndNgID", "lstCCID", "lstCorpID", "lstlstCorpSolctID", "lstCdaDestID", "lstHotelID", "lstTipoHabtID"}
            Assert.Contains("<select name=""" & lista & """", nav.Html)
        Next
    End Sub

    ''' <summary>Runs xdotool on the site's display, which start.sh writes down.</summary>
    Private Shared Function Xdotool(argumentos As String) As String
        Dim inicio As New ProcessStartInfo("xdotool", argumentos) With {.RedirectStandardOutput = True, .RedirectStandardError = True}
        inicio.Environment("DISPLAY") = File.ReadAllText(Path.Combine(Navegador.CarpetaRun(), "display")).Trim()
        Using proceso As Process = Process.Start(inicio)
            Dim salida As String = proceso.StandardOutput.ReadToEnd()
            proceso.WaitForExit()
            Return salida.Trim()
        End Using
    End Function
End Class
