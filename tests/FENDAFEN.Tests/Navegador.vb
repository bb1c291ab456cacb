Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' ReglasTests writes into the site's database file, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the running site as a browser does: opens a page, posts its form back with the hidden
''' fields and the values its inputs hold, and keeps the session cookie.
''' </summary>
Public Class Navegador
    Public Shared ReadOnly Raiz As String = If(Environment.GetEnvironmentVariable("FENDAFEN_URL"), "http://127.0.0.1:8080")
    Public Const Perfil As String = "/app-mod/hoteles/Perfil/"
    ''' <summary>
    ''' The cookie container keeps the session cookie that the login sets and sends it on every
    ''' later request from this instance. xUnit builds a new test class instance for each test, so
    ''' each test starts signed out.
    ''' </summary>
    Private ReadOnly cliente As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    ''' <summary>
    ''' The address of the last response, after any redirects; Enviar posts back to it, so a page
    ''' must have been opened first.
    ''' </summary>
    Public Property Url As String
    ''' <summary>
    ''' The body of the last response; Campos, Visible, Opciones, Filas and Texto all read this,
    ''' never the network.
    ''' </summary>
    Public Property Html As String

    Public Function Abrir(ruta As String) As String
        ' The request blocks on .Result, and Leer records where it ended up and what came back.
        Return Leer(cliente.GetAsync(Raiz & ruta).Result)
    End Function

    ''' <summary>Posts the form back; destino and argumento are the __doPostBack target and argument.</summary>
    Public Function Enviar(valores As Dictionary(Of String, String), Optional destino As String = "", Optional argumento As String = "", Optional quitar As String() = Nothing) As String
        ' Starts from what the current page would post, so its hidden fields go back as they came;
        ' caller values are applied last and win.
        Dim formulario As Dictionary(Of String, String) = Campos()
        ' Always written, even empty, so the target named here replaces whatever the page's own
        ' hidden fields held.
        formulario("__EVENTTARGET") = destino
        formulario("__EVENTARGUMENT") = argumento
        ' Removals run before valores is applied, so a name in both ends up posted with the
        ' caller's value. A box the page shows ticked is posted unticked only when it is listed
        ' here and not in valores.
        For Each nombre As String In If(quitar, {})
            formulario.Remove(nombre)
        Next
        For Each kv As KeyValuePair(Of String, String) In valores
            formulario(kv.Key) = kv.Value
        Next
        ' Posts to Url, the page last read, not to any fixed address.
        Return Leer(cliente.PostAsync(Url, New FormUrlEncodedContent(formulario)).Result)
    End Function

    Private Function Leer(respuesta As HttpResponseMessage) As String
        ' HttpClientHandler follows redirects by default, so after a redirect to the login page
        ' this holds the login address, which SesionYMenuTests checks.
        Url = respuesta.RequestMessage.RequestUri.ToString()
        Html = respuesta.Content.ReadAsStringAsync().Result
        ' Html is stored before the check, so a failing status fails the test with the error page
        ' as its message.
        Assert.True(respuesta.IsSuccessStatusCode, Html)
        Return Html
    End Function

    ''' <summary>What the form would post: hidden and text inputs, ticked boxes, chosen options, text areas.</summary>
    Public Function Campos() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        ' Plain regexes, not a parser: they rely on the site writing attributes in double quotes
        ' after whitespace.
        For Each m As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim nombre As String = Atributo(m.Value, "name")
            ' An input with no type counts as text.
            Dim tipo As String = If(Atributo(m.Value, "type"), "text")
            ' Buttons are never collected: a button fires only when the caller adds its name to
            ' valores, which is how a test picks the button it clicks.
            If nombre Is Nothing OrElse tipo = "submit" OrElse tipo = "button" Then Continue For
            ' Unticked boxes and radios are left out, as a browser leaves them out. The check is a
            ' substring search over the whole tag.
            If (tipo = "checkbox" OrElse tipo = "radio") AndAlso Not m.Value.Contains("checked") Then Continue For
            ' A missing value posts "" for text and "on" for a box. If a name repeats, the last
            ' input with that name wins.
            d(nombre) = If(Atributo(m.Value, "value"), If(tipo = "text", "", "on"))
        Next
        For Each m As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' Looks first for the exact attribute order selected="selected" value=. If that is
            ' absent it takes the first option that has a value, matching a browser's default.
            Dim opcion As Match = Regex.Match(m.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not opcion.Success Then opcion = Regex.Match(m.Groups(2).Value, "<option[^>]*value=""([^""]*)""")
            ' A list with no option value is not posted at all.
            If Not opcion.Success Then Continue For
            d(WebUtility.HtmlDecode(m.Groups(1).Value)) = WebUtility.HtmlDecode(opcion.Groups(1).Value)
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea[^>]*name=""([^""]+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            ' Leading CR/LF is dropped, since a browser ignores a newline right after the opening
            ' textarea tag.
            d(WebUtility.HtmlDecode(m.Groups(1).Value)) = WebUtility.HtmlDecode(m.Groups(2).Value).TrimStart(ControlChars.Cr, ControlChars.Lf)
        Next
        Return d
    End Function

    Private Shared Function Atributo(etiqueta As String, nombre As String) As String
        ' The leading \s stops "name" matching inside a longer attribute name. The name is not
        ' escaped, so callers pass plain words. The Nothing returned for a missing attribute lets
        ' the callers' If() supply defaults.
        Dim m As Match = Regex.Match(etiqueta, "\s" & nombre & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    Public Function Visible(id As String) As Boolean
        ' ASP.NET leaves controls with Visible=False out of the markup, so the mere presence of
        ' the id stands for shown; an element hidden by CSS still counts.
        Return Html.Contains("id=""" & id & """")
    End Function

    ''' <summary>The texts of a list's options.</summary>
    Public Function Opciones(nombre As String) As String()
        ' If no list has that name, lista.Value is empty and the result is an empty array.
        Dim lista As Match = Regex.Match(Html, "<select[^>]*name=""" & Regex.Escape(nombre) & """.*?</select>", RegexOptions.Singleline)
        Return Regex.Matches(lista.Value, "<option[^>]*>([^<]*)</option>").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
    End Function

    ''' <summary>The text of each cell of a grid's data rows (the header row left out).</summary>
    Public Function Filas(idGrid As String) As List(Of String())
        ' The non-greedy match ends at the first </table>, and a missing grid gives an empty list.
        Dim tabla As Match = Regex.Match(Html, "<table[^>]*id=""" & idGrid & """.*?</table>", RegexOptions.Singleline)
        ' Skip(1) drops the header row. Rows without td cells are dropped, while footer rows with
        ' cells stay, which is why the tests use SkipLast(1). Cell markup is stripped, so an input
        ' inside a cell reads as "".
        Return Regex.Matches(tabla.Value, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Skip(1).
            Select(Function(fila) Regex.Matches(fila.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).
                Select(Function(c) WebUtility.HtmlDecode(Regex.Replace(c.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).
            Where(Function(celdas) celdas.Length > 0).ToList()
    End Function

    Public Function Texto(id As String) As String
        ' Takes only the text up to the first '<' after the tag that carries the id; a missing id
        ' yields "".
        Dim m As Match = Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<")
        Return WebUtility.HtmlDecode(m.Groups(1).Value).Trim()
    End Function

    ''' <summary>
    ''' With a valid user the login redirects to htl_list, as SesionYMenuTests checks.
    ''' </summary>
    Public Sub IniciarSesion(Optional usuario As String = "1")
        Abrir("/app-mod/account/login.aspx")
        Enviar(New Dictionary(Of String, String) From {{"inpUsuarioID", usuario}, {"btnEntrarID", "Entrar"}})
    End Sub

    ''' <summary>
    ''' Registers a hotel through nuevo_htl, rows added with the grids' footer buttons, and returns its
    ''' id as htl_list shows it. Each contact is (name, active); each rate (currency, amount, IVA, active).
    ''' </summary>
    Public Function RegistrarHotel(nombre As String, tipo As String, ciudad As String, contactos As (String, Boolean)(), tarifas As (String, String, String, Boolean)(),
                                   Optional otros As Dictionary(Of String, String) = Nothing) As Integer
        Abrir(Perfil & "nuevo_htl.aspx")
        ' Type "1" needs no postback; any other type posts lst_tipoID as event target, the
        ' postback after which the city list changes in NuevoHotelTests.
        If tipo <> "1" Then Enviar(New Dictionary(Of String, String) From {{"lst_tipoID", tipo}}, "lst_tipoID")
        For i As Integer = 0 To contactos.Length - 1
            ' Each row gets one postback. For example, i = 0 gives the prefix
            ' "grvContactosID$ctl02$".
            Dim fila As String = "grvContactosID$" & Ctl(i) & "$"
            Dim valores As New Dictionary(Of String, String) From {{fila & "inpContNombresID", contactos(i).Item1}, {fila & "inpContApellID", "Apellido " & i}}
            If contactos(i).Item2 Then valores(fila & "chkActivoID") = "on"
            ' Every row but the last also clicks the add button in the next row's container. With
            ' two contacts, the first post fills ctl02 and clicks ctl03$btnAddContID, and the
            ' second fills ctl03 and clicks nothing.
            If i < contactos.Length - 1 Then valores("grvContactosID$" & Ctl(i + 1) & "$btnAddContID") = "Agregar contacto"
            Enviar(valores, quitar:={fila & "chkActivoID"})
        Next
        For i As Integer = 0 To tarifas.Length - 1
            Dim fila As String = "grvTarifasID$" & Ctl(i) & "$"
            Dim valores As New Dictionary(Of String, String) From {{fila & "lstMonedaID", tarifas(i).Item1}, {fila & "inpTarifaID", tarifas(i).Item2}, {fila & "lstIva", tarifas(i).Item3}}
            If tarifas(i).Item4 Then valores(fila & "chkActivoID") = "on"
            If i < tarifas.Length - 1 Then valores("grvTarifasID$" & Ctl(i + 1) & "$btnAddTarifaID") = "Agregar tarifa"
            Enviar(valores, quitar:={fila & "chkActivoID"})
        Next
        ' Legal name, RIF, city, handle and phone are set here; otros can replace any of them or
        ' add fields. btnRegHtlID is posted empty only so the register button fires.
        Dim cabecera As New Dictionary(Of String, String) From {
            {"inpNombComclID", nombre}, {"inpRazonSclID", nombre & " C.A."}, {"inpRifID", "12345678"}, {"lstCiudadID", ciudad},
            {"inpHtlTwtID", "@hotel"}, {"inpTelfID", "0212-5550000"}, {"btnRegHtlID", ""}}
        For Each kv As KeyValuePair(Of String, String) In If(otros, New Dictionary(Of String, String))
            cabecera(kv.Key) = kv.Value
        Next
        Enviar(cabecera)
        Assert.True(Visible("dvAlertOkID"), "the success alert shows")
        Abrir(Perfil & "htl_list.aspx")
        ' The hotel is the last list row whose second cell is nombre, and its first cell is the
        ' id. Names from Nuevo keep it unique, and CInt throws if that cell is not a number.
        Return CInt(Filas("grvHotelesID").Last(Function(f) f(1) = nombre)(0))
    End Function

    ''' <summary>The naming container of a grid row: the first data row is ctl02.</summary>
    Public Shared Function Ctl(fila As Integer) As String
        ' The "00" format pads to two digits: row 0 gives "ctl02" and row 8 gives "ctl10".
        Return "ctl" & (fila + 2).ToString("00")
    End Function

    Public Shared Function Nuevo(prefijo As String) As String
        ' Eight hex digits of a fresh Guid give names like "Hotel Nuevo xxxxxxxx", so rows left in
        ' the database by earlier runs never match.
        Return prefijo & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>The folder that start.sh keeps its database and logs in.</summary>
    Public Shared Function CarpetaRun() As String
        ' Walks up from the test binaries to the first folder holding start.sh. If none has it,
        ' dir turns Nothing at the root and Path.Combine throws.
        Dim dir As String = AppContext.BaseDirectory
        While Not File.Exists(Path.Combine(dir, "start.sh"))
            ' BaseDirectory ends with a separator; without the trim, GetDirectoryName would return
            ' the same folder and the loop would never climb.
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return Path.Combine(dir, ".run")
    End Function
End Class
