' Server-side code for a page that registers a hotel through a general-data form, a contacts grid
' and a rates grid, each shown as a tab that the server re-selects after a postback. On the first
' GET the page clears the form, loads the city list for the chosen type and seeds each grid with
' one blank row. It keeps each grid's backing DataTable in ViewState. To add or delete a grid row,
' the page copies the typed values from the grid controls into that table, changes the table,
' rebinds the grid and writes the values back into the new controls, so grid row i and table row i
' must stay aligned. Saving sends the header fields through objRequest, then inserts one database
' row per contact and per non-blank rate row under intIdHtlOut.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class nuevo_htl
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by every handler of this page instance; both Listar_Ciudad and Registrar_Hotel go
    ''' through it, for the city list and the hotel header insert.
    ''' </summary>
    Dim objRequest As New Request
    ' Inicializar variable para colocar Active el tab correspondiente
    Public Tab_General As Integer = 1
    ''' <summary>
    ''' Activar_Tabs selects a tab by these values; passing Tab_RRSS changes nothing there, because
    ''' that case returns at once.
    ''' </summary>
    Public Tab_RRSS As Integer = 2
    Public Tab_Cont As Integer = 3
    Public Tab_Tarifa As Integer = 4

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A missing bitLogin entry is Nothing, and a late-bound comparison of Nothing with False
        ' is True, so a session that never logged in is also sent to the login page.
        If Session("bitLogin") = False Then
            Response.Redirect("~/app-mod/account/login.aspx")
            Exit Sub
        End If

        ' Carga_Variables runs only on the first GET. It rebuilds both grids and their ViewState
        ' tables, so running it on a postback would wipe the rows the user has entered.
        If IsPostBack = True Then
            Exit Sub
        End If

        Carga_Variables()
    End Sub

    ''' <summary>
    ''' Brings the page to its blank starting state: hides both alerts, clears the header inputs,
    ''' loads the cities for the type list and rebuilds both grids with one empty row each.
    ''' Registrar_Hotel calls it again after a successful save to reset the form.
    ''' </summary>
    Public Sub Carga_Variables()
        dvAlertErrID.Visible = False
        dvAlertOkID.Visible = False

        Limpiar_Campos()

        lst_tipoID.SelectedValue = 1

        ' Type 1 loads the list with bitNac, type 2 with bitInt, and any other value with neither
        ' flag; lst_tipoID_SelectedIndexChanged uses the same mapping.
        If lst_tipoID.SelectedValue = 1 Then
            Listar_Ciudad(True)
        ElseIf lst_tipoID.SelectedValue = 2 Then
            Listar_Ciudad(bitInt:=True)
        Else
            Listar_Ciudad()
        End If

        ' Each call replaces its grid's ViewState table with a new one-row table and discards any
        ' rows entered before.
        FirstGridViewRow_Tarifa()
        FirstGridViewRow_Contacto()


    End Sub

    ''' <summary>
    ''' Fills lstCiudadID from objRequest.Listar_Ciudad, with Id_Ciudad_Htl as the value and Ciudad
    ''' as the text. On a null table the list is left untouched. On an empty table or any exception,
    ''' an N/A item is put first and the existing items are kept.
    ''' </summary>
    Public Sub Listar_Ciudad(Optional bitNac As Boolean = False,
                             Optional bitInt As Boolean = False)
        Dim dt As DataTable = Nothing

        Try
            dt = objRequest.Listar_Ciudad(bitNac, bitInt)

            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    ' Clearing first makes a change of type replace the old cities instead of
                    ' adding to them.
                    lstCiudadID.Items.Clear()
                    lstCiudadID.DataSource = dt
                    lstCiudadID.DataValueField = "Id_Ciudad_Htl"
                    lstCiudadID.DataTextField = "Ciudad"
                    lstCiudadID.DataBind()

                Else
                    lstCiudadID.Items.Insert(0, "N/A")
                End If

            End If

        Catch ex As Exception
            lstCiudadID.Items.Insert(0, "N/A")
        End Try

    End Sub

#Region "GridView Tarifas"
    ''' <summary>
    ''' Builds the rate grid's backing table with a single blank row numbered 1 and binds it. Col1
    ''' to Col5 hold, in order, the currency list, amount box, IVA list, note area and active
    ''' checkbox of grid cells 1 to 5; every other rate method depends on that column-to-cell order.
    ''' </summary>
    Private Sub FirstGridViewRow_Tarifa()
        Dim dt As New DataTable
        Dim dr As DataRow = Nothing

        ' Columnas GridView Tarifa
        dt.Columns.Add(New DataColumn("RowNumberTfa", GetType(String)))
        dt.Columns.Add(New DataColumn("Col1", GetType(String)))
        dt.Columns.Add(New DataColumn("Col2", GetType(String)))
        dt.Columns.Add(New DataColumn("Col3", GetType(String)))
        dt.Columns.Add(New DataColumn("Col4", GetType(String)))
        dt.Columns.Add(New DataColumn("Col5", GetType(Boolean)))


        ' Col5 starts as False rather than DBNull, so the first row's checkbox loads unchecked.
        dr = dt.NewRow()
        dr("RowNumberTfa") = 1
        dr("Col1") = String.Empty
        dr("Col2") = String.Empty
        dr("Col3") = String.Empty
        dr("Col4") = String.Empty
        dr("Col5") = False
        dt.Rows.Add(dr)

        '###################   fin de añadir columnas hardcoding ###########################

        ' guardar tabla para usar después de postback
        ViewState("CurrentTable_Tfa") = dt

        ' Binding the grid to the same table that is stored keeps grid row i and table row i
        ' matching, which every later copy between them relies on.
        grvTarifasID.DataSource = dt
        grvTarifasID.DataBind()

    End Sub

    ''' <summary>
    ''' Saves what is typed in every grid row into the ViewState table, appends one blank row and
    ''' rebinds. It then restores the values with SetPreviousData_Tarifa, because DataBind recreates
    ''' the row controls empty.
    ''' </summary>
    Private Sub AddNewRow_Tarifa()
        Dim LngRow_Tfa As Integer = 0
        ' Validar si existe un view state, esto para saber si compararo con postback o una instacia de la app.
        If (Me.ViewState("CurrentTable_Tfa") Is Nothing) = False Then
            ' crear en memoria una tabla como la creada en el método FisrtGridRowCreate
            Dim dtCurrentTable_Tfa As DataTable = CType(Me.ViewState("CurrentTable_Tfa"), DataTable)
            Dim drCurrentRow As DataRow = Nothing

            If dtCurrentTable_Tfa.Rows.Count > 0 Then

                ' Construir en memoria una tabla DB, esto para que trabaje 1:n
                For r As Integer = 1 To dtCurrentTable_Tfa.Rows.Count
                    ' Declarar variable de controles en la base de la grilla
                    Dim lstMoneda_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(1).FindControl("lstMonedaID"), DropDownList)
                    Dim inpTarifa_Tfa As HtmlInputText = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(2).FindControl("inpTarifaID"), HtmlInputText)
                    Dim lstIva_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(3).FindControl("lstIva"), DropDownList)
                    Dim inpNotaTar_Tfa As HtmlTextArea = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(4).FindControl("inpNotaTarifaID"), HtmlTextArea)
                    Dim chkActivo_Tfa As HtmlInputCheckBox = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(5).FindControl("chkActivoID"), HtmlInputCheckBox)


                    drCurrentRow = dtCurrentTable_Tfa.NewRow()
                    ' drCurrentRow is replaced on each pass, so only the row made on the last pass
                    ' survives to be added. Example with 3 rows: rows numbered 2, 3 and 4 are
                    ' created, only the one numbered 4 is added, and the table ends with 4 rows.
                    drCurrentRow("RowNumberTfa") = r + 1

                    ' Grid row LngRow_Tfa is copied into table row r - 1; both start at zero, so
                    ' grid row i always feeds table row i.
                    dtCurrentTable_Tfa.Rows(r - 1)("Col1") = lstMoneda_Tfa.SelectedValue
                    dtCurrentTable_Tfa.Rows(r - 1)("Col2") = inpTarifa_Tfa.Value
                    dtCurrentTable_Tfa.Rows(r - 1)("Col3") = lstIva_Tfa.SelectedValue
                    dtCurrentTable_Tfa.Rows(r - 1)("Col4") = inpNotaTar_Tfa.Value
                    dtCurrentTable_Tfa.Rows(r - 1)("Col5") = chkActivo_Tfa.Checked


                    '' conteo de filas (del grid)
                    LngRow_Tfa += 1 ' incremento de 1 en 1

                Next

                ' The new row has only RowNumberTfa set; its Col1 to Col5 stay DBNull until the
                ' user fills them and posts again.
                dtCurrentTable_Tfa.Rows.Add(drCurrentRow)

                ' Stored again so the next postback sees the added row and the values just saved.
                ViewState("CurrentTable_Tfa") = dtCurrentTable_Tfa

                grvTarifasID.DataSource = dtCurrentTable_Tfa
                grvTarifasID.DataBind()
            End If
        Else
            ' With no table in ViewState nothing is added; the text goes straight into the
            ' response, and SetPreviousData_Tarifa below finds nothing to restore.
            Response.Write("Lista Vacía")
        End If

        ' Guardar datos Post
        SetPreviousData_Tarifa()
    End Sub

    ''' <summary>
    ''' Writes each table row back into the controls of the grid row with the same index, the
    ''' reverse of the copy in AddNewRow_Tarifa and SetRowData_Tarifa. It expects the grid to have
    ''' just been bound to this table, so there is a grid row for every table row.
    ''' </summary>
    Private Sub SetPreviousData_Tarifa()
        Dim LngRow_Tfa As Integer = 0
        If Me.ViewState("CurrentTable_Tfa") IsNot Nothing Then
            Dim dtCurrentTable_Tfa As DataTable = CType(Me.ViewState("CurrentTable_Tfa"), DataTable)

            If dtCurrentTable_Tfa.Rows.Count > 0 Then

                ' Lupear en memoria tabla Tarifa
                For i As Integer = 0 To dtCurrentTable_Tfa.Rows.Count - 1


                    'Declarar Controles de Aplicación Usuario
                    Dim lstMoneda_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(1).FindControl("lstMonedaID"), DropDownList)
                    Dim inpTarifa_Tfa As HtmlInputText = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(2).FindControl("inpTarifaID"), HtmlInputText)
                    Dim lstIva_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(3).FindControl("lstIva"), DropDownList)
                    Dim inpNotaTar_Tfa As HtmlTextArea = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(4).FindControl("inpNotaTarifaID"), HtmlTextArea)
                    Dim chkActivo_Tfa As HtmlInputCheckBox = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(5).FindControl("chkActivoID"), HtmlInputCheckBox)


                    ' Asignar valores grilla
                    lstMoneda_Tfa.SelectedValue = dtCurrentTable_Tfa.Rows(i)("Col1").ToString()
                    inpTarifa_Tfa.Value = dtCurrentTable_Tfa.Rows(i)("Col2").ToString()
                    lstIva_Tfa.SelectedValue = dtCurrentTable_Tfa.Rows(i)("Col3").ToString()
                    inpNotaTar_Tfa.Value = dtCurrentTable_Tfa.Rows(i)("Col4").ToString()
                    ' A freshly added row holds DBNull in Col5, which CBool cannot convert, so
                    ' DBNull is mapped to False first; DBNull in the text columns becomes an empty
                    ' string through ToString.
                    chkActivo_Tfa.Checked = CBool(IIf(dtCurrentTable_Tfa.Rows(i)("Col5") Is DBNull.Value, False, dtCurrentTable_Tfa.Rows(i)("Col5")))


                    LngRow_Tfa += 1

                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves what is typed in every grid row into the ViewState table without adding a row or
    ''' rebinding. The delete handler calls it first, so edits in the rows that remain are not lost
    ''' when the grid is rebound.
    ''' </summary>
    Private Sub SetRowData_Tarifa()
        ' Comparar ViewState con Instancia APP
        Dim LngRow_Tfa As Integer = 0
        If Me.ViewState("CurrentTable_Tfa") IsNot Nothing Then

            Dim dtCurrentTable_Tfa As DataTable = CType(Me.ViewState("CurrentTable_Tfa"), DataTable)
            If dtCurrentTable_Tfa.Rows.Count > 0 Then
                For r As Integer = 1 To dtCurrentTable_Tfa.Rows.Count

                    ' Declarar Controles de Aplicación Usuario
                    Dim lstMoneda_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(1).FindControl("lstMonedaID"), DropDownList)
                    Dim inpTarifa_Tfa As HtmlInputText = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(2).FindControl("inpTarifaID"), HtmlInputText)
                    Dim lstIva_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(3).FindControl("lstIva"), DropDownList)
                    Dim inpNotaTar_Tfa As HtmlTextArea = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(4).FindControl("inpNotaTarifaID"), HtmlTextArea)
                    Dim chkActivo_Tfa As HtmlInputCheckBox = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(5).FindControl("chkActivoID"), HtmlInputCheckBox)


                    dtCurrentTable_Tfa.Rows(r - 1)("Col1") = lstMoneda_Tfa.SelectedValue
                    dtCurrentTable_Tfa.Rows(r - 1)("Col2") = inpTarifa_Tfa.Value
                    dtCurrentTable_Tfa.Rows(r - 1)("Col3") = lstIva_Tfa.SelectedValue
                    dtCurrentTable_Tfa.Rows(r - 1)("Col4") = inpNotaTar_Tfa.Value
                    dtCurrentTable_Tfa.Rows(r - 1)("Col5") = chkActivo_Tfa.Checked


                    LngRow_Tfa += 1

                Next

                ViewState("CurrentTable_Tfa") = dtCurrentTable_Tfa
            End If

        Else
            Response.Write("Lista Vacía")


        End If
    End Sub

    '''' Llenado de grilla en DB
    Public Function GetIva() As DataSet
        ' Returns every IVA row with Estatus 1 in a table named QV_IVA; Fill opens and closes the
        ' connection itself.
        Dim da As New SqlClient.SqlDataAdapter("SELECT * FROM dbo.QV_IVA WHERE Estatus = 1", ConfigurationManager.ConnectionStrings("TELDEBEX").ConnectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_IVA")
        Return ds
    End Function

    Public Function GetMoneda() As DataSet
        ' Builds Descripcion from Codigo, a space and Moneda, and returns only the two currency
        ' ids listed in the IN clause.
        Dim da As New SqlClient.SqlDataAdapter("SELECT *,Codigo + ' ' + Moneda AS Descripcion FROM " &
                                               "TELDEBEX.dbo.QV_Monedas " &
                                               "WHERE Id_Moneda IN (7,43)", ConfigurationManager.ConnectionStrings("TELDEBEX").ConnectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_Monedas")
        Return ds
    End Function

    Public Function GetAdicionales() As DataSet
        Dim da As New SqlClient.SqlDataAdapter("SELECT * FROM TELDEBEX.dbo.QV_Adicionales WHERE Id_LineaProducto = 11 ORDER BY Descripcion", ConfigurationManager.ConnectionStrings("QVTA_FV").ConnectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_Adicionales")
        Return ds
    End Function

    ''' <summary>
    ''' Removes the clicked row from the rate table but keeps at least one row; with a single row,
    ''' the handler saves the typed values and removes nothing.
    ''' </summary>
    Protected Sub grvTarifasID_RowDeleting(sender As Object, e As GridViewDeleteEventArgs)
        ' Comparar ViewState con Instancia APP
        SetRowData_Tarifa()

        If Me.ViewState("CurrentTable_Tfa") IsNot Nothing Then
            Dim dtCurrentTable_Tfa As DataTable = CType(Me.ViewState("CurrentTable_Tfa"), DataTable)
            Dim rowIndex As Integer = e.RowIndex

            ' e.RowIndex is a grid row index used directly as a table index; this works because
            ' every bind of this grid in the page uses this table in the same order.
            If dtCurrentTable_Tfa.Rows.Count > 1 Then

                ' Borrar fila
                dtCurrentTable_Tfa.Rows.Remove(dtCurrentTable_Tfa.Rows(rowIndex))

                ViewState("CurrentTable_Tfa") = dtCurrentTable_Tfa

                grvTarifasID.DataSource = dtCurrentTable_Tfa
                grvTarifasID.DataBind()

                ' asignar valor actual de Tabla del GridView
                For i As Integer = 0 To grvTarifasID.Rows.Count - 1

                    ' Only the number shown in cell 0 is renumbered from 1; RowNumberTfa in the
                    ' table keeps its old values. Example: deleting row 2 of 3 shows 1 and 2,
                    ' while the table still holds 1 and 3.
                    grvTarifasID.Rows(i).Cells(0).Text = Convert.ToString(i + 1)
                Next

                ' Puts back the values saved by SetRowData_Tarifa at the start, since the rebind
                ' above left the controls empty.
                SetPreviousData_Tarifa()

            End If

        End If
    End Sub

    Protected Sub grvTarifasID_RowCommand(sender As Object, e As GridViewCommandEventArgs)
    End Sub

    '''' COMMANDS
    Protected Sub btnAddTarifaID_Click(sender As Object, e As EventArgs)
        ' Activar_Tabs makes the page come back showing the rates tab, where the row was just
        ' added.
        AddNewRow_Tarifa()

        Activar_Tabs(Tab_Tarifa)
    End Sub

    Private Sub lstCiudadID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCiudadID.SelectedIndexChanged
        If (IsPostBack = True) Then Exit Sub

        If lst_tipoID.SelectedValue = 1 Then
            Listar_Ciudad(True)
        ElseIf lst_tipoID.SelectedValue = 2 Then
            Listar_Ciudad(bitInt:=True)
        Else
            Listar_Ciudad()
        End If

    End Sub

    ''' <summary>
    ''' Reloads the cities for the newly chosen type, using the same mapping as Carga_Variables; the
    ''' list is cleared and rebound, so the previous city selection is reset.
    ''' </summary>
    Private Sub lst_tipoID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_tipoID.SelectedIndexChanged
        If lst_tipoID.SelectedValue = 1 Then
            Listar_Ciudad(True)
        ElseIf lst_tipoID.SelectedValue = 2 Then
            Listar_Ciudad(bitInt:=True)
        Else
            Listar_Ciudad()
        End If
    End Sub

#End Region

#Region "GridView Contactos"

    ''' <summary>
    ''' Same scheme as the rate table, with six value columns. Col1 to Col5 hold the
    ''' inpContNombresID, inpContApellID, inpContTelfID, inpContEmailID and inpContCargoID inputs of
    ''' grid cells 1 to 5, and Col6 holds the checkbox in cell 6.
    ''' </summary>
    Private Sub FirstGridViewRow_Contacto()
        Dim dt As New DataTable
        Dim dr As DataRow = Nothing

        ' Columnas GridView Contactos
        dt.Columns.Add(New DataColumn("RowNumberCont", GetType(String)))
        dt.Columns.Add(New DataColumn("Col1", GetType(String)))
        dt.Columns.Add(New DataColumn("Col2", GetType(String)))
        dt.Columns.Add(New DataColumn("Col3", GetType(String)))
        dt.Columns.Add(New DataColumn("Col4", GetType(String)))
        dt.Columns.Add(New DataColumn("Col5", GetType(String)))
        dt.Columns.Add(New DataColumn("Col6", GetType(Boolean)))


        dr = dt.NewRow()
        dr("RowNumberCont") = 1
        dr("Col1") = String.Empty
        dr("Col2") = String.Empty
        dr("Col3") = String.Empty
        dr("Col4") = String.Empty
        dr("Col5") = String.Empty
        dr("Col6") = False
        dt.Rows.Add(dr)

        '###################   fin de añadir columnas hardcoding ###########################

        ' guardar tabla para usar después de postback
        ViewState("CurrentTable_Cont") = dt

        grvContactosID.DataSource = dt
        grvContactosID.DataBind()

    End Sub

    ''' <summary>
    ''' Follows the same save, append, rebind and restore steps as AddNewRow_Tarifa, on the contact
    ''' table. The new row is numbered Rows.Count + 1 and its value columns start as DBNull.
    ''' </summary>
    Private Sub AddNewRow_Contacto()
        Dim LngRow_Cont As Integer = 0
        ' Validar si existe un view state, esto para saber si compararo con postback o una instacia de la app.
        If (Me.ViewState("CurrentTable_Cont") Is Nothing) = False Then
            ' crear en memoria una tabla como la creada en el método FisrtGridRowCreate
            Dim dtCurrentTable_Cont As DataTable = CType(Me.ViewState("CurrentTable_Cont"), DataTable)
            Dim drCurrentRow As DataRow = Nothing

            If dtCurrentTable_Cont.Rows.Count > 0 Then

                ' Construir en memoria una tabla DB, esto para que trabaje 1:n
                For r As Integer = 1 To dtCurrentTable_Cont.Rows.Count
                    ' Declarar variable de controles en la base de la grilla

                    Dim inpNombres_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(1).FindControl("inpContNombresID"), HtmlInputText)
                    Dim inpApell_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim inpTelf_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(3).FindControl("inpContTelfID"), HtmlInputText)
                    Dim inpEmail_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(4).FindControl("inpContEmailID"), HtmlInputText)
                    Dim inpCargo_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(5).FindControl("inpContCargoID"), HtmlInputText)
                    ' The checkbox id chkActivoID is also used in the rate grid; FindControl is
                    ' called on this grid's row, so the lookup stays inside it.
                    Dim chkActivo_Cont As HtmlInputCheckBox = CType(grvContactosID.Rows(LngRow_Cont).Cells(6).FindControl("chkActivoID"), HtmlInputCheckBox)

                    drCurrentRow = dtCurrentTable_Cont.NewRow()
                    drCurrentRow("RowNumberCont") = r + 1

                    dtCurrentTable_Cont.Rows(r - 1)("Col1") = inpNombres_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col2") = inpApell_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col3") = inpTelf_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col4") = inpEmail_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col5") = inpCargo_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col6") = chkActivo_Cont.Checked

                    '' conteo de filas (del grid)
                    LngRow_Cont += 1 ' incremento de 1 en 1

                Next

                dtCurrentTable_Cont.Rows.Add(drCurrentRow)

                ViewState("CurrentTable_Cont") = dtCurrentTable_Cont

                grvContactosID.DataSource = dtCurrentTable_Cont
                grvContactosID.DataBind()
            End If
        Else
            Response.Write("Lista Vacía")
        End If

        ' Guardar datos Post
        SetPreviousData_Contacto()
    End Sub

    ''' <summary>
    ''' Restores the contact controls from the table row with the same index; Col6 gets the same
    ''' DBNull-to-False guard as the rate checkbox.
    ''' </summary>
    Private Sub SetPreviousData_Contacto()
        Dim LngRow_Cont As Integer = 0

        If Me.ViewState("CurrentTable_Cont") IsNot Nothing Then
            Dim dtCurrentTable_Cont As DataTable = CType(Me.ViewState("CurrentTable_Cont"), DataTable)

            If dtCurrentTable_Cont.Rows.Count > 0 Then

                ' Lupear en memoria tabla Contacto
                For i As Integer = 0 To dtCurrentTable_Cont.Rows.Count - 1


                    'Declarar Controles de Aplicación Usuario
                    Dim inpNombres_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(1).FindControl("inpContNombresID"), HtmlInputText)
                    Dim inpApell_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim inpTelf_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(3).FindControl("inpContTelfID"), HtmlInputText)
                    Dim inpEmail_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(4).FindControl("inpContEmailID"), HtmlInputText)
                    Dim inpCargo_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(5).FindControl("inpContCargoID"), HtmlInputText)
                    Dim chkActivo_Cont As HtmlInputCheckBox = CType(grvContactosID.Rows(LngRow_Cont).Cells(6).FindControl("chkActivoID"), HtmlInputCheckBox)


                    ' Asignar valores grilla
                    inpNombres_Cont.Value = dtCurrentTable_Cont.Rows(i)("Col1").ToString()
                    inpApell_Cont.Value = dtCurrentTable_Cont.Rows(i)("Col2").ToString()
                    inpTelf_Cont.Value = dtCurrentTable_Cont.Rows(i)("Col3").ToString()
                    inpEmail_Cont.Value = dtCurrentTable_Cont.Rows(i)("Col4").ToString()
                    inpCargo_Cont.Value = dtCurrentTable_Cont.Rows(i)("Col5").ToString()
                    chkActivo_Cont.Checked = CBool(IIf(dtCurrentTable_Cont.Rows(i)("Col6") Is DBNull.Value, False, dtCurrentTable_Cont.Rows(i)("Col6")))

                    LngRow_Cont += 1

                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the typed contact values into the table, so grvContactosID_RowDeleting can rebind
    ''' without losing them.
    ''' </summary>
    Private Sub SetRowData_Contacto()
        ' Comparar ViewState con Instancia APP
        Dim LngRow_Cont As Integer = 0
        If Me.ViewState("CurrentTable_Cont") IsNot Nothing Then

            Dim dtCurrentTable_Cont As DataTable = CType(Me.ViewState("CurrentTable_Cont"), DataTable)
            If dtCurrentTable_Cont.Rows.Count > 0 Then
                For r As Integer = 1 To dtCurrentTable_Cont.Rows.Count

                    ' Declarar Controles de Aplicación Usuario
                    Dim inpNombres_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(1).FindControl("inpContNombresID"), HtmlInputText)
                    Dim inpApell_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim inpTelf_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(3).FindControl("inpContTelfID"), HtmlInputText)
                    Dim inpEmail_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(4).FindControl("inpContEmailID"), HtmlInputText)
                    Dim inpCargo_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(5).FindControl("inpContCargoID"), HtmlInputText)
                    Dim chkActivo_Cont As HtmlInputCheckBox = CType(grvContactosID.Rows(LngRow_Cont).Cells(6).FindControl("chkActivoID"), HtmlInputCheckBox)


                    dtCurrentTable_Cont.Rows(r - 1)("Col1") = inpNombres_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col2") = inpApell_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col3") = inpTelf_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col4") = inpEmail_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col5") = inpCargo_Cont.Value
                    dtCurrentTable_Cont.Rows(r - 1)("Col6") = chkActivo_Cont.Checked


                    LngRow_Cont += 1

                Next

                ViewState("CurrentTable_Cont") = dtCurrentTable_Cont
            End If

        Else
            Response.Write("Lista Vacía")

        End If
    End Sub

    ''' <summary>
    ''' Same rules as the rate delete: the last remaining row is never removed, and only the
    ''' displayed numbers are renumbered.
    ''' </summary>
    Protected Sub grvContactosID_RowDeleting(sender As Object, e As GridViewDeleteEventArgs)
        ' Comparar ViewState con Instancia APP
        SetRowData_Contacto()

        If Me.ViewState("CurrentTable_Cont") IsNot Nothing Then
            Dim dtCurrentTable_Cont As DataTable = CType(Me.ViewState("CurrentTable_Cont"), DataTable)
            Dim rowIndex As Integer = e.RowIndex

            If dtCurrentTable_Cont.Rows.Count > 1 Then

                ' Borrar fila
                dtCurrentTable_Cont.Rows.Remove(dtCurrentTable_Cont.Rows(rowIndex))

                ViewState("CurrentTable_Cont") = dtCurrentTable_Cont

                grvContactosID.DataSource = dtCurrentTable_Cont
                grvContactosID.DataBind()

                ' asignar valor actual de Tabla del GridView
                For i As Integer = 0 To grvContactosID.Rows.Count - 1

                    grvContactosID.Rows(i).Cells(0).Text = Convert.ToString(i + 1)
                Next

                SetPreviousData_Contacto()

            End If

        End If
    End Sub

    Protected Sub grvContactosID_RowCommand(sender As Object, e As GridViewCommandEventArgs)
    End Sub

    '''' COMMANDS
    Protected Sub btnAddContID_Click(sender As Object, e As EventArgs)
        AddNewRow_Contacto()

        ' Brings the page back on the contacts tab after the row is added.
        Activar_Tabs(Tab_Cont)
    End Sub


#End Region

#Region "Guardar"

    ''' <summary>
    ''' Shows one tab by giving its link and panel the class active and display block, and by
    ''' clearing the class and hiding the other three. Tab_RRSS returns at once, and a value outside
    ''' 1 to 4 matches no case, so neither changes anything.
    ''' </summary>
    Public Sub Activar_Tabs(ByVal intOpcion As Integer)
        Select Case intOpcion
            Case Tab_General
                lnkGnralID.Attributes.Add("class", "active")
                dvgeneralID.Attributes.Add("class", "active")
                dvgeneralID.Attributes.CssStyle.Add("display", "block")

                lnkrrssID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.CssStyle.Add("display", "none")

                lnkContID.Attributes.Add("class", "")
                dvcontactoID.Attributes.Add("class", "")
                dvcontactoID.Attributes.CssStyle.Add("display", "none")

                lnkTfaID.Attributes.Add("class", "")
                dvtarifaID.Attributes.Add("class", "")
                dvtarifaID.Attributes.CssStyle.Add("display", "none")

            Case Tab_RRSS
                Return

            Case Tab_Cont
                lnkContID.Attributes.Add("class", "active")
                dvcontactoID.Attributes.Add("class", "active")
                dvcontactoID.Attributes.CssStyle.Add("display", "block")

                lnkGnralID.Attributes.Add("class", "")
                dvgeneralID.Attributes.Add("class", "")
                dvgeneralID.Attributes.CssStyle.Add("display", "none")

                lnkrrssID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.CssStyle.Add("display", "none")

                lnkTfaID.Attributes.Add("class", "")
                dvtarifaID.Attributes.Add("class", "")
                dvtarifaID.Attributes.CssStyle.Add("display", "none")

            Case Tab_Tarifa
                lnkTfaID.Attributes.Add("class", "active")
                dvtarifaID.Attributes.Add("class", "active")
                dvtarifaID.Attributes.CssStyle.Add("display", "block")

                lnkGnralID.Attributes.Add("class", "")
                dvgeneralID.Attributes.Add("class", "")
                dvgeneralID.Attributes.CssStyle.Add("display", "none")

                lnkrrssID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.Add("class", "")
                dvsociallinkID.Attributes.CssStyle.Add("display", "none")

                lnkContID.Attributes.Add("class", "")
                dvcontactoID.Attributes.Add("class", "")
                dvcontactoID.Attributes.CssStyle.Add("display", "none")

        End Select
    End Sub

    ''' <summary>
    ''' Saves the header through objRequest, then the contact and rate rows against intIdHtlOut,
    ''' then resets the form. Any exception, or a contact or rate row that fails, shows the error
    ''' alert and leaves the form as entered.
    ''' </summary>
    Public Sub Registrar_Hotel()
        Dim intResult As Integer = 0
        Dim intIdHtlOut As Integer = 0
        Dim strDesHtl As String = Nothing, strRazonSocial As String = Nothing, strDirccFisc As String = Nothing, strDirccPrin As String = Nothing, strTelf As String = Nothing
        Dim strEmail As String = Nothing
        Dim strRif As String = Nothing, strFacebook As String = Nothing, strTwitter As String = Nothing
        Dim strInstg As String = Nothing, strWhtsp As String = Nothing, strWeb As String = Nothing
        Dim intIdCiudad_Htl As Integer = 0, intCreadoPor As Integer = 0
        Dim bitIsActive As Boolean = Nothing
        Dim strTelf2 As String = Nothing, strEmail2 As String = Nothing
        Dim bitTipoHtl As Boolean = Nothing

        Try
            strDesHtl = inpNombComclID.Value
            strRazonSocial = inpRazonSclID.Value
            ' SelectedItem.ToString returns the item's text, which is joined to the typed number
            ' with no separator.
            strRif = lstTipoRifID.SelectedItem.ToString & inpRifID.Value
            strDirccPrin = txtaDirccFisicaID.Value
            strDirccFisc = txtaDirccFiscID.Value
            ' Implicit conversion of SelectedValue; the N/A item that Listar_Ciudad can insert has
            ' no numeric value, so it makes this throw, and the Catch turns that into the error
            ' alert.
            intIdCiudad_Htl = lstCiudadID.SelectedValue
            strTelf = inpTelfID.Value
            strEmail = inpEmailID.Value
            strTwitter = inpHtlTwtID.Value
            strFacebook = inpHtlFacbID.Value
            strWeb = inpHtlWebID.Value
            strInstg = inpHtlInstgID.Value
            strWhtsp = inpHtlWtspID.Value
            ' A missing _ssUserId makes ToString throw, which sends control to the Catch.
            intCreadoPor = CInt(Session("_ssUserId").ToString())
            bitIsActive = True
            strTelf2 = inpTelf2ID.Value
            strEmail2 = inpEmail2ID.Value

            ' Only type 1 maps to True; type 2 and any other value map to False.
            bitTipoHtl = IIf(lst_tipoID.SelectedValue = "1", True, False)

            ' The trailing Nothing, False and 0 arguments are the same constants for every hotel
            ' created from this page.
            intResult = objRequest.Registrar_Hotel(intIdHtlOut,
                                                        strDesHtl,
                                                        strRazonSocial,
                                                        strRif,
                                                        strDirccPrin,
                                                        strDirccFisc,
                                                        intIdCiudad_Htl,
                                                        strTelf,
                                                        strEmail,
                                                        strFacebook,
                                                        strTwitter,
                                                        strInstg,
                                                        strWhtsp,
                                                        intCreadoPor,
                                                        bitIsActive,
                                                        strTelf2,
                                                        strEmail2,
                                                        bitTipoHtl,
                                                        strWeb,
                                                        Nothing,
                                                        Nothing,
                                                        Nothing,
                                                        Nothing,
                                                        False,
                                                        0,
                                                        Nothing,
                                                        Nothing,
                                                        False,
                                                        0,
                                                        Nothing)


            ' Only a negative result counts as failure; zero or more goes on to the grid inserts.
            If intResult < 0 Then
                dvAlertErrID.Visible = True
                dvAlertOkID.Visible = False
            Else
                ' Both loaders skip everything unless intIdHtlOut is above 0. A -1 from either shows
                ' the error alert and keeps the entered form.
                If Cargar_Contactos(intIdHtlOut) < 0 Or Cargar_Tarifas(intIdHtlOut) < 0 Then
                    ' Or, unlike OrElse, evaluates both calls, so Cargar_Tarifas runs even after
                    ' Cargar_Contactos has returned -1.
                    dvAlertErrID.Visible = True
                    dvAlertOkID.Visible = False
                    Exit Sub
                End If

                ' Carga_Variables hides both alerts, so the success alert has to be set after it.
                Carga_Variables()

                dvAlertOkID.Visible = True
                dvAlertErrID.Visible = False
            End If

        Catch ex As Exception
            dvAlertErrID.Visible = True
            dvAlertOkID.Visible = False
        End Try

    End Sub

    ' Llenado de grilla en DB
    Public Function Cargar_Contactos(ByVal idHotel As Integer) As Integer
        ' Inserts one QV_HtlContactos row per grid row for idHotel and returns 1. It returns -1
        ' when idHotel is 0 or less, the ViewState table is missing or empty, or an insert throws.
        ' The table supplies only the row count; the values come from the posted grid controls, so
        ' edits not yet copied into the table are still saved. Blank rows are inserted too.
        Dim LngRow_Cont As Integer = 0
        ' Read before the Try, so a missing _ssUserId throws out of this function instead of
        ' returning -1; Registrar_Hotel's Catch then shows the error alert.
        Dim intcreadoPor As Integer = CInt(Session("_ssUserId").ToString())

        Dim bitContactoActivo As Integer = 0
        Dim strConsultaCont As String = Nothing

        Try
            If idHotel > 0 Then

                If (Me.ViewState("CurrentTable_Cont") Is Nothing) = False Then

                    ' crear en memoria una tabla como la creada en el método FisrtGridRowCreate
                    Dim dtCurrentTable_Cont As DataTable = CType(Me.ViewState("CurrentTable_Cont"), DataTable)

                    If dtCurrentTable_Cont.Rows.Count > 0 Then

                        ' Construir en memoria una tabla DB, esto para que trabaje 1:n
                        For r As Integer = 1 To dtCurrentTable_Cont.Rows.Count
                            'Declarar Controles de Aplicación Usuario
                            Dim inpNombres_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(1).FindControl("inpContNombresID"), HtmlInputText)
                            Dim inpApell_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                            Dim inpTelf_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(3).FindControl("inpContTelfID"), HtmlInputText)
                            Dim inpEmail_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(4).FindControl("inpContEmailID"), HtmlInputText)
                            Dim inpCargo_Cont As HtmlInputText = CType(grvContactosID.Rows(LngRow_Cont).Cells(5).FindControl("inpContCargoID"), HtmlInputText)
                            Dim chkActivo_Cont As HtmlInputCheckBox = CType(grvContactosID.Rows(LngRow_Cont).Cells(6).FindControl("chkActivoID"), HtmlInputCheckBox)


                            ' The checkbox is stored as 1 or 0 in @Activo.
                            If chkActivo_Cont.Checked = True Then
                                bitContactoActivo = 1
                            Else
                                bitContactoActivo = 0
                            End If

                            ' Ejecutar Procedimiento de Registro Contacto
                            strConsultaCont = "INSERT INTO [TELDEBEX].[dbo].[QV_HtlContactos]" &
                                            "([Id_Hoteles],[Nombres],[Apellidos],[Telefono],[Email],[Cargo],[Registro],[Activo])" &
                                            "VALUES(@Id_Hoteles,@Nombres,@Apellidos,@Telefono,@Email,@Cargo,@Registro,@Activo)"

                            ' Fill runs the INSERT through the adapter's select command. Each row
                            ' uses its own adapter and connection, so rows inserted before a
                            ' failure remain while the function returns -1.
                            Dim da As New SqlClient.SqlDataAdapter(strConsultaCont, ConfigurationManager.ConnectionStrings("TELDEBEX").ConnectionString)
                            da.SelectCommand.Parameters.AddWithValue("@Id_Hoteles", idHotel)
                            da.SelectCommand.Parameters.AddWithValue("@Nombres", inpNombres_Cont.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Apellidos", inpApell_Cont.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Telefono", inpTelf_Cont.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Email", inpEmail_Cont.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Cargo", inpCargo_Cont.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Registro", intcreadoPor)
                            da.SelectCommand.Parameters.AddWithValue("@Activo", bitContactoActivo)
                            Dim ds As New DataTable
                            da.Fill(ds)

                            LngRow_Cont += 1

                        Next

                        ' Reached only after every grid row has been inserted.
                        Return 1
                    Else
                        Return -1
                    End If

                Else
                    Return -1
                End If

            Else
                Return -1
            End If

        Catch ex As Exception
            Return -1

        End Try

    End Function

    ''' <summary>
    ''' Same rules as Cargar_Contactos, one rate per grid row; a row left blank is skipped.
    ''' </summary>
    Public Function Cargar_Tarifas(ByVal idHotel As Integer) As Integer
        Dim strConsultaTfa As String = Nothing

        Dim LngRow_Tfa As Integer = 0
        ' As in Cargar_Contactos, this read sits outside the Try.
        Dim intcreadoPor As Integer = CInt(Session("_ssUserId").ToString())

        Dim bitTarifaActivo As Integer = 0

        Try
            If idHotel > 0 Then

                If (Me.ViewState("CurrentTable_Tfa") Is Nothing) = False Then

                    ' crear en memoria una tabla como la creada en el método FisrtGridRowCreate
                    Dim dtCurrentTable_Tfa As DataTable = CType(Me.ViewState("CurrentTable_Tfa"), DataTable)

                    If dtCurrentTable_Tfa.Rows.Count > 0 Then

                        ' Construir en memoria una tabla DB, esto para que trabaje 1:n
                        For r As Integer = 1 To dtCurrentTable_Tfa.Rows.Count
                            'Declarar Controles de Aplicación Usuario
                            Dim lstMoneda_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(1).FindControl("lstMonedaID"), DropDownList)
                            Dim inpTarifa_Tfa As HtmlInputText = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(2).FindControl("inpTarifaID"), HtmlInputText)
                            Dim lstIva_Tfa As DropDownList = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(3).FindControl("lstIva"), DropDownList)
                            Dim inpNotaTar_Tfa As HtmlTextArea = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(4).FindControl("inpNotaTarifaID"), HtmlTextArea)
                            Dim chkActivo_Tfa As HtmlInputCheckBox = CType(grvTarifasID.Rows(LngRow_Tfa).Cells(5).FindControl("chkActivoID"), HtmlInputCheckBox)

                            ' A row left as the grid opens it (no currency, amount, IVA or note) is no rate and is skipped.
                            If lstMoneda_Tfa.SelectedValue = "" And inpTarifa_Tfa.Value = "" And lstIva_Tfa.SelectedValue = "" And inpNotaTar_Tfa.Value = "" Then
                                ' The grid index moves on before Continue For, so the next pass
                                ' reads the next grid row; without it, every later row would be
                                ' read from this blank one.
                                LngRow_Tfa += 1
                                Continue For
                            End If

                            If chkActivo_Tfa.Checked = True Then
                                bitTarifaActivo = 1
                            Else
                                bitTarifaActivo = 0
                            End If

                            ' Ejecutar Procedimiento de Registro Tarifa
                            strConsultaTfa = "INSERT INTO [TELDEBEX].[dbo].[QV_HtlTarifa]" &
                                            "([Id_Hoteles],[Id_Moneda],[Monto],[Observacion],[Activo],[Registro],[Id_Iva],FechaRegistro)" &
                                            "VALUES(@Id_Hoteles,@Id_Moneda,@Monto,@Observacion,@Activo,@Registro,@Id_Iva,GETDATE())"

                            Dim da As New SqlClient.SqlDataAdapter(strConsultaTfa, ConfigurationManager.ConnectionStrings("TELDEBEX").ConnectionString)
                            da.SelectCommand.Parameters.AddWithValue("@Id_Hoteles", idHotel)
                            ' Currency, amount and IVA go in as the posted strings; AddWithValue
                            ' types them as text, and any conversion to the column types happens
                            ' in the database.
                            da.SelectCommand.Parameters.AddWithValue("@Id_Moneda", lstMoneda_Tfa.SelectedValue)
                            da.SelectCommand.Parameters.AddWithValue("@Monto", inpTarifa_Tfa.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Observacion", inpNotaTar_Tfa.Value)
                            da.SelectCommand.Parameters.AddWithValue("@Activo", bitTarifaActivo)
                            da.SelectCommand.Parameters.AddWithValue("@Registro", intcreadoPor)
                            da.SelectCommand.Parameters.AddWithValue("@Id_Iva", lstIva_Tfa.SelectedValue)
                            Dim ds As New DataTable
                            da.Fill(ds)

                            LngRow_Tfa += 1

                        Next

                        ' Also returned when every row was blank and nothing was inserted.
                        Return 1
                    Else
                        Return -1
                    End If

                Else
                    Return -1
                End If

            Else
                Return -1
            End If

        Catch ex As Exception
            Return -1

        End Try
    End Function

    ''' <summary>
    ''' The general tab is shown after saving, whether the save succeeded or not.
    ''' </summary>
    Private Sub btnRegHtlID_ServerClick(sender As Object, e As EventArgs) Handles btnRegHtlID.ServerClick
        Registrar_Hotel()

        Activar_Tabs(Tab_General)
    End Sub


#End Region

#Region "Limpiar campos"

    ''' <summary>
    ''' Clears only the header and social-link inputs; the type and city lists and both grids are
    ''' reset by the rest of Carga_Variables.
    ''' </summary>
    Public Sub Limpiar_Campos()
        inpRazonSclID.Value = Nothing
        inpNombComclID.Value = Nothing
        inpRifID.Value = Nothing
        inpTelfID.Value = Nothing
        inpTelf2ID.Value = Nothing
        inpEmailID.Value = Nothing
        inpEmail2ID.Value = Nothing
        txtaDirccFisicaID.Value = Nothing
        txtaDirccFiscID.Value = Nothing
        inpHtlWebID.Value = Nothing
        inpHtlTwtID.Value = Nothing
        inpHtlFacbID.Value = Nothing
        inpHtlInstgID.Value = Nothing
        inpHtlWtspID.Value = Nothing
    End Sub

    ''' <summary>
    ''' Redirecting by GET makes the reload a first visit, so Page_Load runs Carga_Variables and
    ''' both grid tables start afresh.
    ''' </summary>
    Private Sub btnCanclHtlID_ServerClick(sender As Object, e As EventArgs) Handles btnCanclHtlID.ServerClick
        Response.Redirect("nuevo_htl.aspx")
    End Sub


#End Region

End Class
