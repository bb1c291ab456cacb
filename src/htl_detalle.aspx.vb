' Shows a read-only detail page for one hotel, identified by the "id" query-string value, to
' logged-in users. On the first load it fills the hotel's labels, then its contacts grid, then its
' rates grid, from three calls to objRequest.Listar_Hoteles that differ only in which of the first
' three flags is True. After binding, each grid's status column is rewritten as a coloured chip.
' The edit link sends the user to htl_edit.aspx with the same id.
Imports System.Data.SqlClient

Public Class htl_detalle
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' A single instance per page request, shared by the three Info methods that load data.
    ''' </summary>
    Dim objRequest As New Request

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Data is loaded only on the first request, so postbacks such as the edit click rely on
        ' view state and do not query again.
        If IsPostBack Then Return
        ' Session values are Object, so this comparison is late-bound; a session with no bitLogin
        ' value compares equal to False and is also redirected to login.
        If (Session("bitLogin") = False) Then
            'rediccionar si la condicion es falsa
            Response.Redirect("~/app-mod/account/login.aspx")
        Else
            'funciones cargar valores iniciales
            Carga_Variables()
        End If
    End Sub

#Region "Procesos"
    ''' <summary>
    ''' Each step reads the id itself and handles its own exceptions, so a failure in one section
    ''' leaves the other sections to load.
    ''' </summary>
    Public Sub Carga_Variables()
        Info_Hotel()
        Info_ContactosxHotel()
        Info_TarifaxHotel()
    End Sub

    Public Sub QueryString_Hotel()

        Dim strHtlId As String = Request.QueryString("id").ToString()

    End Sub

    Public Sub Info_Hotel()
        ' The page requires an "id" query parameter; without one, ToString runs on Nothing and
        ' throws here, before the Try, so nothing in this method catches it.
        Dim strHtlId As String = Request.QueryString("id").ToString()
        Dim dtoHoteles As DataTable = Nothing
        Try
            ' Only the first row of the result is read; any further rows are ignored.
            dtoHoteles = objRequest.Listar_Hoteles(True, False, False, False, strHtlId)

            If (Not dtoHoteles Is Nothing) Then
                If dtoHoteles.Rows.Count > 0 Then
                    '//aqui coloco los datos correspondientes dentro de el if
                    Dim varHtlNombre As String = Nothing
                    Dim varHtlCiudad As String = Nothing
                    Dim varHtlPais As String = Nothing
                    Dim varHtlid As String = Nothing
                    Dim varHtlRs As String = Nothing
                    Dim varHtlRif As String = Nothing
                    Dim varHtlFecReg As Date = Nothing
                    Dim varHtlReg As String = Nothing
                    Dim bitHtlStatus As Boolean = Nothing
                    Dim varHtlCadena As String = Nothing
                    Dim varHtlCorreo As String = Nothing
                    Dim varHtlTelf As String = Nothing
                    Dim varHtlDccFisica As String = Nothing
                    Dim varHtlDccFiscal As String = Nothing
                    Dim varHtlTwitter As String = Nothing
                    Dim varHtlInstg As String = Nothing
                    Dim varHtlWhsp As String = Nothing
                    Dim varHtlTelf2 As String = Nothing
                    Dim varHtlCorreo02 As String = Nothing


                    varHtlNombre = dtoHoteles.Rows(0).Item("Nombre").ToString()
                    varHtlCiudad = dtoHoteles.Rows(0).Item("Ciudad").ToString()
                    varHtlPais = dtoHoteles.Rows(0).Item("Pais").ToString()
                    varHtlid = dtoHoteles.Rows(0).Item("ID_Hoteles").ToString()
                    varHtlRs = dtoHoteles.Rows(0).Item("Razon_Social").ToString()
                    varHtlRif = dtoHoteles.Rows(0).Item("Rif").ToString()
                    ' The value goes through a string and is converted back to Date using the
                    ' current culture, then reformatted below.
                    varHtlFecReg = dtoHoteles.Rows(0).Item("Fecha_Registro").ToString()
                    ' The registering user's display name is built from two columns joined by a
                    ' space, e.g. "Ana" and "Pérez" give "Ana Pérez".
                    varHtlReg = dtoHoteles.Rows(0).Item("REG_NOMB").ToString() + " " + dtoHoteles.Rows(0).Item("REG_APE").ToString()
                    ' If Activo is DBNull this conversion throws, the Catch below swallows it, and
                    ' none of the labels that follow are filled.
                    bitHtlStatus = dtoHoteles.Rows(0).Item("Activo")
                    varHtlCadena = dtoHoteles.Rows(0).Item("Cadena").ToString()
                    varHtlCorreo = dtoHoteles.Rows(0).Item("Correo_1").ToString()
                    varHtlTelf = dtoHoteles.Rows(0).Item("Telefono1").ToString()
                    varHtlDccFisica = dtoHoteles.Rows(0).Item("DireccionFisica").ToString()
                    varHtlDccFiscal = dtoHoteles.Rows(0).Item("DireccionFiscal").ToString()
                    varHtlTwitter = dtoHoteles.Rows(0).Item("Twitter").ToString()
                    varHtlInstg = dtoHoteles.Rows(0).Item("Instagram").ToString()
                    varHtlWhsp = dtoHoteles.Rows(0).Item("Whatsapp").ToString()
                    varHtlTelf2 = dtoHoteles.Rows(0).Item("Telefono2").ToString()
                    varHtlCorreo02 = dtoHoteles.Rows(0).Item("Correo_2").ToString()


                    txtHtlNombreID.InnerText = varHtlNombre
                    txtHtlCiudadID.InnerText = varHtlCiudad
                    txtHtlPaisID.InnerText = varHtlPais
                    txtHtlidID.InnerText = varHtlid
                    txtHtlRsID.InnerText = varHtlRs
                    txtHtlRifID.InnerText = varHtlRif
                    ' Always shown day-first, so 5 March 2021 appears as "05/03/2021" whatever the
                    ' server culture is.
                    txtHtlFecRegID.InnerText = Format(varHtlFecReg, "dd/MM/yyyy")
                    txtHtlRegID.InnerText = varHtlReg
                    txtHtlCadenaID.InnerText = varHtlCadena
                    txtHtlEmailID.InnerText = varHtlCorreo
                    txtHtlTelfID.InnerText = varHtlTelf
                    txtHtlDccFisicaID.InnerText = varHtlDccFisica
                    txtHtlDccFiscalID.InnerText = varHtlDccFiscal
                    txtHtlTwitterID.InnerText = varHtlTwitter
                    txtHtlInstgID.InnerText = varHtlInstg
                    txtHtlWhspID.InnerText = varHtlWhsp
                    txtHtlTelf02ID.InnerText = varHtlTelf2
                    txtHtlEmail02ID.InnerText = varHtlCorreo02

                    ' The status label shows only "Activo" or "Inactivo", since bitHtlStatus is a
                    ' Boolean and falls into one of these two tests.
                    If (bitHtlStatus = True) Then txtHtlStatusID.InnerText = "Activo"
                    If (bitHtlStatus = False) Then txtHtlStatusID.InnerText = "Inactivo"
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Binds the contacts for the hotel to grvContxHtlID and turns its status column into a
    ''' labelled chip.
    ''' </summary>
    Public Sub Info_ContactosxHotel()
        Dim strHtlId As String = Request.QueryString("id").ToString()
        Dim dtoContactosxHtl As DataTable = Nothing

        Try
            ' Same call as for the hotel data, with the second flag set instead of the first.
            dtoContactosxHtl = objRequest.Listar_Hoteles(False, True, False, False, strHtlId)

            If (Not dtoContactosxHtl Is Nothing) Then
                If (dtoContactosxHtl.Rows.Count > 0) Then
                    grvContxHtlID.DataSource = dtoContactosxHtl
                    grvContxHtlID.DataBind()

                    '//SE PROCEDE A EDITAR UNA COLUMNA ESPECIFICA EN ESTE CASO "ESTATUS"
                    Dim rows As Integer = grvContxHtlID.Rows.Count

                    ' Rows are walked after DataBind, so the cell text is the rendered value: a
                    ' bound Boolean appears as "True" or "False".
                    For i = 0 To rows - 1 Step 1
                        ' Index 6 is the seventh grid column; it must match the status column's
                        ' position in the grid markup, or another column is rewritten.
                        If grvContxHtlID.Rows(i).Cells(6).Text = "True" Then
                            grvContxHtlID.Rows(i).Cells(6).Text = "Activo"
                            grvContxHtlID.Rows(i).Cells(6).CssClass = "chip green lighten-5 green-text"
                            grvContxHtlID.Rows(i).Cells(6).Attributes.CssStyle.Add("margin-top", "7%")
                        ElseIf grvContxHtlID.Rows(i).Cells(6).Text = "False" Then
                            grvContxHtlID.Rows(i).Cells(6).Text = "Inactivo"
                            grvContxHtlID.Rows(i).Cells(6).CssClass = "chip red lighten-5 red-text"
                            grvContxHtlID.Rows(i).Cells(6).Attributes.CssStyle.Add("margin-top", "7%")
                        Else
                            grvContxHtlID.Rows(i).Cells(6).Text = "s/c"
                            grvContxHtlID.Rows(i).Cells(6).CssClass = "chip orange lighten-5 orange-text"
                            grvContxHtlID.Rows(i).Cells(6).Attributes.CssStyle.Add("margin-top", "7%")
                        End If
                    Next
                Else
                    ' The empty message is set in all three no-data paths: no rows, no table, or
                    ' an exception.
                    grvContxHtlID.EmptyDataText = "No hay Datos"
                End If
            Else
                grvContxHtlID.EmptyDataText = "No hay Datos"
            End If
        Catch ex As Exception
            grvContxHtlID.EmptyDataText = "No hay Datos"
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as Info_ContactosxHotel for the rates grid, with the third flag set and the
    ''' status in column index 4.
    ''' </summary>
    Public Sub Info_TarifaxHotel()
        Dim strHtlId As String = Request.QueryString("id").ToString()
        Dim dtoTarifaxHtl As DataTable = Nothing

        Try
            dtoTarifaxHtl = objRequest.Listar_Hoteles(False, False, True, False, strHtlId)

            If (Not dtoTarifaxHtl Is Nothing) Then
                If (dtoTarifaxHtl.Rows.Count > 0) Then
                    grvTarifaxHtl.DataSource = dtoTarifaxHtl
                    grvTarifaxHtl.DataBind()

                    '//SE PROCEDE A EDITAR UNA COLUMNA ESPECIFICA EN ESTE CASO "ESTATUS"
                    Dim rows As Integer = grvTarifaxHtl.Rows.Count

                    For i = 0 To rows - 1 Step 1
                        ' For the rates grid the status is the fifth column, so this index must
                        ' follow any change to the grid's column order.
                        If grvTarifaxHtl.Rows(i).Cells(4).Text = "True" Then
                            grvTarifaxHtl.Rows(i).Cells(4).Text = "Activo"
                            grvTarifaxHtl.Rows(i).Cells(4).CssClass = "chip green lighten-5 green-text"
                            grvTarifaxHtl.Rows(i).Cells(4).Attributes.CssStyle.Add("margin-top", "7%")
                        ElseIf grvTarifaxHtl.Rows(i).Cells(4).Text = "False" Then
                            grvTarifaxHtl.Rows(i).Cells(4).Text = "Inactivo"
                            grvTarifaxHtl.Rows(i).Cells(4).CssClass = "chip red lighten-5 red-text"
                            grvTarifaxHtl.Rows(i).Cells(4).Attributes.CssStyle.Add("margin-top", "7%")
                        Else
                            grvTarifaxHtl.Rows(i).Cells(4).Text = "s/c"
                            grvTarifaxHtl.Rows(i).Cells(4).CssClass = "chip orange lighten-5 orange-text"
                            grvTarifaxHtl.Rows(i).Cells(4).Attributes.CssStyle.Add("margin-top", "7%")
                        End If
                    Next
                Else
                    grvTarifaxHtl.EmptyDataText = "No hay Datos"
                End If
            Else
                grvTarifaxHtl.EmptyDataText = "No hay Datos"
            End If
        Catch ex As Exception
            grvTarifaxHtl.EmptyDataText = "No hay Datos"
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the id from the current query string instead of view state, so the edit page opens for
    ''' the same hotel that was loaded.
    ''' </summary>
    Private Sub lnkHtlEditID_ServerClick(sender As Object, e As EventArgs) Handles lnkHtlEditID.ServerClick
        'htl_edit.aspx?id=
        Dim strHtlId As String = Request.QueryString("id").ToString()
        Response.Redirect("htl_edit.aspx?id=" & strHtlId)
    End Sub
End Class
