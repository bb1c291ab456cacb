' Keeps an editable list of contacts in a GridView, backed by a DataTable saved in ViewState under
' "CurrentTable". On the first request one blank row is built, stored and bound. On postbacks, the
' add and delete handlers first copy what the user typed in each grid row's inputs into the
' table's Col1..Col6. They then change the table, save it back to ViewState, rebind the grid and
' write the saved values back into the new inputs. Grid row N and table row N are matched only by
' position, so every step assumes the grid was last bound from the same table.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Public Class test
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents ctrHeaderID As Global.FENDAFEN.ctr_header
    Protected WithEvents ctrMnLftID As Global.FENDAFEN.ctr_mnLft
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents liGeneralID As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lstTipoRifID As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents inpRbtnNacID As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents inpRbtnIntID As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents lstCiudadID As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtaDirccFiscID As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents txtaDirccFisicaID As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents grvContHtlID As Global.System.Web.UI.WebControls.GridView

    ''' <summary>
    ''' Seeding runs only on the first request, because on postbacks the rows and typed values must
    ''' come from the ViewState table; seeding again would replace them with one blank row.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then

            Carga_Variables()

        End If
    End Sub
    ''' <summary>
    ''' Right now its only job is to seed the contact grid.
    ''' </summary>
    Sub Carga_Variables()
        Call FirstGridViewRow_Contct()
    End Sub

    '***************************************************************************************************************************
    '***************************************************************************************************************************
    ' Gridview de Contactos: Relación 1 => *
    '***************************************************************************************************************************
    '***************************************************************************************************************************

    '########################################################################################################################

    'Añadiendo  las primeras filas al FirstGridView
    Private Sub FirstGridViewRow_Contct()

        ' Builds the table's schema: RowNumber and Col1..Col8, all strings. The read and write
        ' methods below find columns by these exact names.
        Dim dt As New DataTable()
        Dim dr As DataRow = Nothing
        'Definiendo las columnas
        dt.Columns.Add(New DataColumn("RowNumber", GetType(String)))
        dt.Columns.Add(New DataColumn("Col1", GetType(String)))
        dt.Columns.Add(New DataColumn("Col2", GetType(String)))
        dt.Columns.Add(New DataColumn("Col3", GetType(String)))
        dt.Columns.Add(New DataColumn("Col4", GetType(String)))
        dt.Columns.Add(New DataColumn("Col5", GetType(String)))
        dt.Columns.Add(New DataColumn("Col6", GetType(String)))
        ' Col7 and Col8 are never filled from the grid inputs by any method here, so they keep
        ' their seeded empty value, or DBNull for rows added later.
        dt.Columns.Add(New DataColumn("Col7", GetType(String)))
        dt.Columns.Add(New DataColumn("Col8", GetType(String)))
        'Declarando una fila
        dr = dt.NewRow()
        ' The integer 1 is stored as the string "1" because the column is typed String.
        dr("RowNumber") = 1
        dr("Col1") = String.Empty
        dr("Col2") = String.Empty
        dr("Col3") = String.Empty
        dr("Col4") = String.Empty
        dr("Col5") = String.Empty
        dr("Col6") = String.Empty
        dr("Col7") = String.Empty
        dr("Col8") = String.Empty

        ' One blank row makes the grid show one row of inputs instead of nothing.
        dt.Rows.Add(dr)

        'Store the DataTable in ViewState
        ViewState("CurrentTable") = dt

        ' The table is saved first and then bound, so grid row 0 matches table row 0, which the
        ' positional loops below rely on.
        grvContHtlID.DataSource = dt
        grvContHtlID.DataBind()
    End Sub
    '########################################################################################################################
    'Descripcion: Añadiendo una fila nueva al GridView
    Private Sub AddNewRow_Contct()
        'Limite en las filas y columnas del gridview
        Dim rowIndex As Integer = 0
        'Verificamos si la variable de estado Viewstate (es la que almacena los datos ) tiene datos.
        If (Me.ViewState("CurrentTable") IsNot Nothing) Then
            'Almacenamos los datos de la variable de estado en un DataTable
            Dim dtCurrentTable As DataTable = CType(ViewState("CurrentTable"), DataTable)
            ' NewRow creates a row that stays out of the table until Rows.Add is called. A new one
            ' is made on each pass, but only the one from the final pass is added.
            Dim drCurrentRow As DataRow = Nothing

            ' If the table has no rows, nothing is added or rebound, but SetPreviousData_Contct
            ' still runs afterwards and does nothing.
            If (dtCurrentTable.Rows.Count > 0) Then

                ' The loop counter starts at 1, so i - 1 is the table row and rowIndex is the grid
                ' row; both move forward together. The grid needs at least as many rows as the
                ' table.
                For i As Integer = 1 To (dtCurrentTable.Rows.Count)

                    ' Cells 1 to 6 each hold one input, found by its id; cell 0 is left for the
                    ' row number.
                    Dim txtInpContName As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(1).FindControl("inpContNameID"), HtmlInputText)
                    Dim txtInpContApell As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim txtInpContCI As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(3).FindControl("inpContCiID"), HtmlInputText)
                    Dim txtInpContCargo As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(4).FindControl("inpContCargoID"), HtmlInputText)
                    Dim txtInpContEmail As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(5).FindControl("inpContEmailID"), HtmlInputText)
                    Dim txtInpContTelf As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(6).FindControl("inpContTelfID"), HtmlInputText)

                    'Agregando fila al GridView
                    drCurrentRow = dtCurrentTable.NewRow()
                    ' On the final pass i equals the row count, so the new row gets count + 1. For
                    ' example, with 2 rows the passes are i=1 and i=2, and the new row's RowNumber
                    ' is "3".
                    drCurrentRow("RowNumber") = i + 1
                    ' The typed values are saved into the existing rows before rebinding; without
                    ' this, edits made since the last bind would be lost.
                    dtCurrentTable.Rows(i - 1)("Col1") = txtInpContName.Value
                    dtCurrentTable.Rows(i - 1)("Col2") = txtInpContApell.Value
                    dtCurrentTable.Rows(i - 1)("Col3") = txtInpContCI.Value
                    dtCurrentTable.Rows(i - 1)("Col4") = txtInpContCargo.Value
                    dtCurrentTable.Rows(i - 1)("Col5") = txtInpContEmail.Value
                    dtCurrentTable.Rows(i - 1)("Col6") = txtInpContTelf.Value
                    rowIndex += 1
                Next
                'Agregar nueva fila al objeto
                ' DataTable
                dtCurrentTable.Rows.Add(drCurrentRow)
                'Almacenando el nuevo estado del viewstate
                ViewState("CurrentTable") = dtCurrentTable

                ' Rebinding builds the grid rows again from the table, which is why the saved
                ' values are then written back into the inputs.
                grvContHtlID.DataSource = dtCurrentTable
                grvContHtlID.DataBind()
            End If
        Else
            ' Without a saved table, the message is written straight into the response and no row
            ' is added.
            Response.Write("Lista Vacía")
        End If

        'Utilizaremos este metodo mientras tanto (Hasta conocer una nueva manera).
        SetPreviousData_Contct()
    End Sub
    '########################################################################################################################
    Private Sub SetPreviousData_Contct()
        'Limite en las filas y columnas del gridview
        Dim rowIndex As Integer = 0
        'Verificamos si la variable de estado Viewstate (es la que almacena los datos ) tiene datos.
        If (Not Me.ViewState("CurrentTable") Is Nothing) Then
            'Almacenamos los datos de la variable de estado en un DataTable
            Dim dt As DataTable = CType(Me.ViewState("CurrentTable"), DataTable)
            ' Does the reverse of the read loops: it copies table values into the current grid
            ' inputs, so it must run after a bind that made one grid row per table row.
            If (dt.Rows.Count > 0) Then

                ' The loop counter starts at 0 here, so rowIndex always equals i.
                For i As Integer = 0 To (dt.Rows.Count - 1)

                    'extraemos los valores de cada fila y lo almacenamos en el gridview.
                    Dim txtInpContName As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(1).FindControl("inpContNameID"), HtmlInputText)
                    Dim txtInpContApell As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim txtInpContCI As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(3).FindControl("inpContCiID"), HtmlInputText)
                    Dim txtInpContCargo As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(4).FindControl("inpContCargoID"), HtmlInputText)
                    Dim txtInpContEmail As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(5).FindControl("inpContEmailID"), HtmlInputText)
                    Dim txtInpContTelf As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(6).FindControl("inpContTelfID"), HtmlInputText)

                    ' For a freshly added row the Col values are DBNull, and DBNull.ToString()
                    ' gives an empty string, so the new row shows blank inputs.
                    txtInpContName.Value = dt.Rows(i)("Col1").ToString()
                    txtInpContApell.Value = dt.Rows(i)("Col2").ToString()
                    txtInpContCI.Value = dt.Rows(i)("Col3").ToString()
                    txtInpContCargo.Value = dt.Rows(i)("Col4").ToString()
                    txtInpContEmail.Value = dt.Rows(i)("Col5").ToString()
                    txtInpContTelf.Value = dt.Rows(i)("Col6").ToString()

                    rowIndex += 1
                Next
            End If
        End If
    End Sub

    '########################################################################################################################
    Private Sub SetRowData_Contct()
        'Limite en las filas y columnas del gridview
        Dim rowIndex As Integer = 0

        'Verificamos si la variable de estado Viewstate (es la que almacena los datos ) tiene datos.
        If (ViewState("CurrentTable") IsNot Nothing) Then
            'Almacenamos los datos de la variable de estado en un DataTable
            Dim dtCurrentTable As DataTable = CType(ViewState("CurrentTable"), DataTable)
            ' Does the same read as AddNewRow_Contct but adds no row; it only saves the typed
            ' values back to ViewState.
            If (dtCurrentTable.Rows.Count > 0) Then
                ' As in AddNewRow_Contct, i - 1 is the table row and rowIndex is the matching grid
                ' row.
                For i As Integer = 1 To (dtCurrentTable.Rows.Count)

                    Dim txtInpContName As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(1).FindControl("inpContNameID"), HtmlInputText)
                    Dim txtInpContApell As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(2).FindControl("inpContApellID"), HtmlInputText)
                    Dim txtInpContCI As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(3).FindControl("inpContCiID"), HtmlInputText)
                    Dim txtInpContCargo As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(4).FindControl("inpContCargoID"), HtmlInputText)
                    Dim txtInpContEmail As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(5).FindControl("inpContEmailID"), HtmlInputText)
                    Dim txtInpContTelf As HtmlInputText = CType(grvContHtlID.Rows(rowIndex).Cells(6).FindControl("inpContTelfID"), HtmlInputText)


                    dtCurrentTable.Rows(i - 1)("Col1") = txtInpContName.Value
                    dtCurrentTable.Rows(i - 1)("Col2") = txtInpContApell.Value
                    dtCurrentTable.Rows(i - 1)("Col3") = txtInpContCI.Value
                    dtCurrentTable.Rows(i - 1)("Col4") = txtInpContCargo.Value
                    dtCurrentTable.Rows(i - 1)("Col5") = txtInpContEmail.Value
                    dtCurrentTable.Rows(i - 1)("Col6") = txtInpContTelf.Value
                    rowIndex += 1
                Next
                'Almacenando el nuevo estado del viewstate
                ViewState("CurrentTable") = dtCurrentTable
            End If
        Else
            ' Same message as in AddNewRow_Contct when no table has been saved.
            Response.Write("Lista Vacía")
        End If


    End Sub
    '########################################################################################################################
    Protected Sub grvContHtlID_RowDeleting(sender As Object, e As GridViewDeleteEventArgs)
        ' Typed values are saved before removing a row; otherwise the rebind below would bring
        ' back the older values for the rows that remain.
        SetRowData_Contct()


        If (ViewState("CurrentTable") IsNot Nothing) Then
            'Almacenamos los datos de la variable de estado en un DataTable
            Dim dtCurrentTable As DataTable = CType(ViewState("CurrentTable"), DataTable)
            ' The grid position is used as the table index; this holds because the grid was bound
            ' from this table in the same order.
            Dim rowIndex As Integer = e.RowIndex
            ' The list always keeps at least one row: a delete request on the only row changes
            ' nothing and does not rebind.
            If (dtCurrentTable.Rows.Count > 1) Then
                dtCurrentTable.Rows.Remove(dtCurrentTable.Rows(rowIndex))
                ViewState("CurrentTable") = dtCurrentTable

                grvContHtlID.DataSource = dtCurrentTable
                grvContHtlID.DataBind()

                ' Only the text shown in the first cell is renumbered, from 1 upwards; the stored
                ' RowNumber values stay as they were. For example, deleting the second of rows 1,
                ' 2, 3 shows 1, 2 while the table still holds "1" and "3".
                For i As Integer = 0 To grvContHtlID.Rows.Count - 1
                    grvContHtlID.Rows(i).Cells(0).Text = Convert.ToString(i + 1)
                Next
                ' After the rebind, the remaining rows' saved values are written back into their
                ' inputs.
                SetPreviousData_Contct()
            End If
        End If
    End Sub
    '########################################################################################################################
    '   GridView de Expnsn)
    Protected Sub grvContHtlID_RowCommand(sender As Object, e As GridViewCommandEventArgs)
    End Sub

    ''' <summary>
    ''' Every click adds one row after saving the current inputs; nothing is checked first.
    ''' </summary>
    Protected Sub btnAddContID_Click(sender As Object, e As EventArgs)
        AddNewRow_Contct()
    End Sub

    '***************************************************************************************************************************
    '***************************************************************************************************************************
    '   Fin: GridView de Contactos de Expnsnte
    '***************************************************************************************************************************
    '***************************************************************************************************************************

End Class
