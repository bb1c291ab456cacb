Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class htl_nuevo
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the first load builds the starting grid; on postbacks the rows live in
        ' ViewState("CurrentTable"), and the handlers below keep that table and the grid in step.
        If Not IsPostBack Then
            Carga_Variables()
        End If
    End Sub
    Sub Carga_Variables()
        FirstGridViewRow_Contct()
    End Sub

    ''' <summary>
    ''' Seeds ViewState("CurrentTable") with a RowNumber column, eight string columns and one blank
    ''' row numbered 1; every later method needs this table to exist and its rows to line up one to
    ''' one, by position, with the grid's rows.
    ''' </summary>
    Private Sub FirstGridViewRow_Contct()
        Dim dt As New DataTable()
        Dim dr As DataRow = Nothing
        dt.Columns.Add(New DataColumn("RowNumber", GetType(String)))
        dt.Columns.Add(New DataColumn("Col1", GetType(String)))
        dt.Columns.Add(New DataColumn("Col2", GetType(String)))
        dt.Columns.Add(New DataColumn("Col3", GetType(String)))
        dt.Columns.Add(New DataColumn("Col4", GetType(String)))
        dt.Columns.Add(New DataColumn("Col5", GetType(String)))
        dt.Columns.Add(New DataColumn("Col6", GetType(String)))
        dt.Columns.Add(New DataColumn("Col7", GetType(String)))
        dt.Columns.Add(New DataColumn("Col8", GetType(String)))

        dr = dt.NewRow
        dr("RowNumber") = 1
        dr("Col1") = String.Empty
        dr("Col2") = String.Empty
        dr("Col3") = String.Empty
        dr("Col4") = String.Empty
        dr("Col5") = String.Empty
        dr("Col6") = String.Empty
        dr("Col7") = String.Empty
        dr("Col8") = String.Empty

        dt.Rows.Add(dr)

        ViewState("CurrentTable") = dt

        Me.grvContHtlID.DataSource = dt
        Me.grvContHtlID.DataBind()
    End Sub

    Private Sub AddNewRow_Contct()
        Dim XRowData As Integer = 0
        If Not (ViewState("CurrentTable") Is Nothing) Then
            Dim dt As DataTable = DirectCast(ViewState("CurrentTable"), DataTable)
            Dim drCurrentRow As DataRow = Nothing
            If dt.Rows.Count > 0 Then

                ' Copies what the user typed into each grid row's six inputs into Col1 to Col6 of
                ' the matching table row, because rebinding recreates the inputs and would lose
                ' the text; Col7 and Col8 are never read from the page.
                For i As Integer = 1 To dt.Rows.Count
                    Dim txtInpContName As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(1).FindControl("inpContNameID"), HtmlControls.HtmlInputText)
                    Dim txtInpContApell As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(2).FindControl("inpContApellID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCI As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(3).FindControl("inpContCiID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCargo As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(4).FindControl("inpContCargoID"), HtmlControls.HtmlInputText)
                    Dim txtInpContEmail As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(5).FindControl("inpContEmailID"), HtmlControls.HtmlInputText)
                    Dim txtInpContTelf As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(6).FindControl("inpContTelfID"), HtmlControls.HtmlInputText)

                    ' A new row is made on every pass, but only the one from the last pass is
                    ' added, so its RowNumber is the old count plus one; with 2 rows, i ends at 2
                    ' and the added row gets 3.
                    drCurrentRow = dt.NewRow()
                    drCurrentRow("RowNumber") = i + 1
                    dt.Rows(i - 1)("Col1") = txtInpContName.Value
                    dt.Rows(i - 1)("Col2") = txtInpContApell.Value
                    dt.Rows(i - 1)("Col3") = txtInpContCI.Value
                    dt.Rows(i - 1)("Col4") = txtInpContCargo.Value
                    dt.Rows(i - 1)("Col5") = txtInpContEmail.Value
                    dt.Rows(i - 1)("Col6") = txtInpContTelf.Value
                    XRowData += 1

                Next
                dt.Rows.Add(drCurrentRow)
                ViewState("CurrentTable") = dt

                grvContHtlID.DataSource = dt
                grvContHtlID.DataBind()
            End If
        Else
            Response.Write("Lista Vacía")
        End If

        ' After the rebind the inputs are empty again, so the saved values are written back; in
        ' the added row the unset columns are DBNull, and ToString turns them into empty strings.
        SetPreviousData_Contct()
    End Sub

    ''' <summary>
    ''' Does the reverse of the capture step: it pushes Col1 to Col6 of each table row into the
    ''' inputs of the grid row at the same index, so it must run after a DataBind whose rows match
    ''' the table.
    ''' </summary>
    Private Sub SetPreviousData_Contct()
        Dim XRowData As Integer = 0
        If Not (ViewState("CurrentTable") Is Nothing) Then
            Dim dt As DataTable = DirectCast(ViewState("CurrentTable"), DataTable)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim txtInpContName As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(1).FindControl("inpContNameID"), HtmlControls.HtmlInputText)
                    Dim txtInpContApell As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(2).FindControl("inpContApellID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCI As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(3).FindControl("inpContCiID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCargo As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(4).FindControl("inpContCargoID"), HtmlControls.HtmlInputText)
                    Dim txtInpContEmail As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(5).FindControl("inpContEmailID"), HtmlControls.HtmlInputText)
                    Dim txtInpContTelf As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(6).FindControl("inpContTelfID"), HtmlControls.HtmlInputText)

                    txtInpContName.Value = dt.Rows(i)("Col1").ToString()
                    txtInpContApell.Value = dt.Rows(i)("Col2").ToString()
                    txtInpContCI.Value = dt.Rows(i)("Col3").ToString()
                    txtInpContCargo.Value = dt.Rows(i)("Col4").ToString()
                    txtInpContEmail.Value = dt.Rows(i)("Col5").ToString()
                    txtInpContTelf.Value = dt.Rows(i)("Col6").ToString()

                    XRowData += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same capture as AddNewRow_Contct without adding a row, and stores the updated table
    ''' back in ViewState.
    ''' </summary>
    Private Sub SetRowData_Contct()
        Dim XRowData As Integer = 0
        If Not (ViewState("CurrentTable") Is Nothing) Then
            Dim dt As DataTable = DirectCast(ViewState("CurrentTable"), DataTable)
            If dt.Rows.Count > 0 Then

                For i As Integer = 1 To dt.Rows.Count
                    Dim txtInpContName As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(1).FindControl("inpContNameID"), HtmlControls.HtmlInputText)
                    Dim txtInpContApell As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(2).FindControl("inpContApellID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCI As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(3).FindControl("inpContCiID"), HtmlControls.HtmlInputText)
                    Dim txtInpContCargo As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(4).FindControl("inpContCargoID"), HtmlControls.HtmlInputText)
                    Dim txtInpContEmail As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(5).FindControl("inpContEmailID"), HtmlControls.HtmlInputText)
                    Dim txtInpContTelf As HtmlControls.HtmlInputText = DirectCast(grvContHtlID.Rows(XRowData).Cells(6).FindControl("inpContTelfID"), HtmlControls.HtmlInputText)

                    dt.Rows(i - 1)("Col1") = txtInpContName.Value
                    dt.Rows(i - 1)("Col2") = txtInpContApell.Value
                    dt.Rows(i - 1)("Col3") = txtInpContCI.Value
                    dt.Rows(i - 1)("Col4") = txtInpContCargo.Value
                    dt.Rows(i - 1)("Col5") = txtInpContEmail.Value
                    dt.Rows(i - 1)("Col6") = txtInpContTelf.Value
                    XRowData += 1
                Next

                ViewState("CurrentTable") = dt
            End If
        Else
            Response.Write("Lista Vacía")
        End If
    End Sub

    ''' <summary>
    ''' Each of these functions lets the adapter open and close its own connection during Fill, and
    ''' each returns a DataSet holding one table named after the queried table.
    ''' </summary>
    Function GetIva() As DataSet
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString
        Dim da As SqlDataAdapter
        da = New SqlDataAdapter("SELECT * FROM dbo.QV_IVA WHERE Estatus = 1", connectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_IVA")
        Return ds
    End Function

    Function GetMoneda() As DataSet
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString
        Dim da As SqlDataAdapter
        ' Descripcion joins Codigo and Moneda with a space, and only the two listed currency ids
        ' are returned.
        da = New SqlDataAdapter("SELECT *,Codigo + ' ' + Moneda AS Descripcion FROM QVTAG.dbo.QV_Monedas WHERE Id_Moneda IN (7,43)", connectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_Monedas")
        Return ds
    End Function

    Function GetAdicionales() As DataSet
        ' Connects through the QVTA_FV connection string but names the QVTAG database explicitly
        ' in the query.
        Dim connectionString As String = ConfigurationManager.ConnectionStrings("QVTA_FV").ConnectionString
        Dim da As SqlDataAdapter
        da = New SqlDataAdapter("SELECT * FROM QVTAG.dbo.QV_Adicionales WHERE Id_LineaProducto = 11 ORDER BY Descripcion", connectionString)
        Dim ds As New DataSet
        da.Fill(ds, "QV_Adicionales")
        Return ds
    End Function

    Protected Sub grvContHtlID_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs)
        ' Typed values are saved first so the rows that remain after the removal keep them through
        ' the rebind.
        SetRowData_Contct()
        If ViewState("CurrentTable") IsNot Nothing Then
            Dim dt As DataTable = DirectCast(ViewState("CurrentTable"), DataTable)
            Dim rowIndex As Integer = e.RowIndex
            ' The last remaining row is never removed; when only one row is left, the delete does
            ' nothing.
            If dt.Rows.Count > 1 Then
                ' e.RowIndex is a position in the grid, and it matches the table row only because
                ' both keep the same order.
                dt.Rows.Remove(dt.Rows(rowIndex))
                ViewState("CurrentTable") = dt
                Me.grvContHtlID.DataSource = dt
                Me.grvContHtlID.DataBind()

                ' The first cell is renumbered by position for display, but the stored RowNumber
                ' values stay as they were; deleting the second of rows 1, 2 and 3 leaves stored
                ' values 1 and 3 while the grid shows 1 and 2.
                For i As Integer = 0 To grvContHtlID.Rows.Count - 1
                    grvContHtlID.Rows(i).Cells(0).Text = Convert.ToString(i + 1)
                Next
                SetPreviousData_Contct()
            End If
        End If
    End Sub

    Protected Sub grvContHtlID_RowCommand(sender As Object, e As GridViewCommandEventArgs)

    End Sub

    Protected Sub btnAddContID_Click(sender As Object, e As EventArgs)
        AddNewRow_Contct()
    End Sub


    Protected Sub Button1_Click(sender As Object, e As EventArgs)
        ' The True argument makes the framework wrap the alert in script tags, and the page type
        ' plus the "MsgBox" key let the script be registered only once per response.
        ClientScript.RegisterStartupScript(Me.GetType(), "MsgBox", "alert('hola');", True)
    End Sub

    Protected Sub grvTarifasID_RowCommand(sender As Object, e As GridViewCommandEventArgs)

    End Sub

    Protected Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub


End Class
