Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
''' <summary>
''' Edits one hotel, chosen by the "id" query-string value, across three areas on one page: the
''' hotel's own record, its contacts and its rates. The first load fills every form and grid from
''' the database. Each later postback runs one button handler. That handler writes through a
''' parameterized SQL command, reloads only the area it changed, and shows that area's own success
''' or error alert.
''' </summary>
Public Class htl_edit
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' A data helper created with each page instance. Only its Listar_Hoteles and Listar_Ciudad
    ''' lookups are used here; every other read and every write goes straight to SQL through data
    ''' adapters.
    ''' </summary>
    Private objRequest As New FENDAFEN.Request
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
#Region "Variables de Session         "
        ' A session that never set bitLogin holds Nothing, which the late-bound comparison treats
        ' as equal to False, so that visitor is sent to the login page too.
        If Session("bitLogin") = False Then
            Response.Redirect("~/app-mod/account/login.aspx")
            Exit Sub
        End If

#End Region

        ' Controls load only on the first GET. On postbacks the field values, the grids and the
        ' ViewState tables come from the previous response, so the button handlers see what the
        ' user edited rather than fresh database values.
        If Not Page.IsPostBack Then

            Carga_Variables()

        End If
    End Sub
    Sub Carga_Variables()
#Region "Visibilidad de Componentes"
        ' All six alerts start hidden; each handler later shows one alert of its own pair and
        ' hides the other.
        dvAlertErrID.Visible = False
        dvAlertOkID.Visible = False

        dvAlertContErrID.Visible = False
        dvAlertContOkID.Visible = False

        dvAlertTfaErrID.Visible = False
        dvAlertTfaOkID.Visible = False
#End Region

        ' Each of the three hotel loaders reads the "id" query value itself, outside its Try
        ' block. The two lookup lists below feed only the new-rate form used by
        ' btnAdTfaID_ServerClick.
        Info_Hotel()
        Info_ContactosxHotel()
        Info_TarifasxHotel()
        Cargar_Iva()
        Cargar_Moneda()
    End Sub

    Sub Cargar_Iva()
        Dim strSelect As String = Nothing
        Dim adpQueryIva As SqlClient.SqlDataAdapter
        Dim dtbIva As DataTable

        ' Only rows with Estatus = 1 reach the dropdown, so a new rate can only be given an active
        ' IVA entry.
        strSelect = "SELECT * FROM dbo.QV_IVA WHERE Estatus = 1"

        adpQueryIva = New SqlClient.SqlDataAdapter(strSelect, ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)

        dtbIva = New DataTable

        Try
            adpQueryIva.Fill(dtbIva)
            ' With zero rows nothing is bound and the list keeps whatever items it already had.
            ' Only a failed query adds the "No hay datos" item, whose value is that same text, so
            ' CInt on it in btnAdTfaID_ServerClick throws and shows the rate error alert.
            If dtbIva.Rows.Count > 0 Then
                lstTfaNwIvaID.DataSource = dtbIva
                lstTfaNwIvaID.DataMember = "QV_IVA"
                lstTfaNwIvaID.DataValueField = "id_iva"
                lstTfaNwIvaID.DataTextField = "ValorIVA"
                lstTfaNwIvaID.DataBind()
            End If
        Catch ex As Exception
            dtbIva = Nothing
            lstTfaNwIvaID.Items.Insert(0, "No hay datos")
        End Try
    End Sub
    Sub Cargar_Moneda()
        Dim strSelect As String = Nothing
        Dim adpQueryMonedas As SqlClient.SqlDataAdapter
        Dim dtbMonedas As DataTable

        ' Currencies are limited to the Id_Moneda values in the IN list; GetMoneda repeats the
        ' same filter, so both queries have to change together.
        strSelect = "SELECT *,Codigo + ' ' + Moneda AS Descripcion FROM QVTAG.dbo.QV_Monedas WHERE Id_Moneda IN (7,43)"

        adpQueryMonedas = New SqlClient.SqlDataAdapter(strSelect, ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)

        dtbMonedas = New DataTable

        Try
            adpQueryMonedas.Fill(dtbMonedas)
            If dtbMonedas.Rows.Count > 0 Then
                lstTfaNwMdaID.DataSource = dtbMonedas
                lstTfaNwMdaID.DataMember = "QV_Monedas"
                lstTfaNwMdaID.DataValueField = "Id_Moneda"
                ' The option text is only Codigo; the Descripcion column built by the query comes
                ' back but is not bound here.
                lstTfaNwMdaID.DataTextField = "Codigo"
                lstTfaNwMdaID.DataBind()
            End If
        Catch ex As Exception
            dtbMonedas = Nothing
            lstTfaNwMdaID.Items.Insert(0, "No hay datos")
        End Try
    End Sub

    ''' <summary>
    ''' With both flags false, objRequest.Listar_Ciudad decides the selection from its own defaults.
    ''' Info_Hotel and the type dropdown pass (True) for national hotels and (False, True) for
    ''' international ones.
    ''' </summary>
    Sub Listar_Ciudad(Optional ByVal bitNac As Boolean = False, Optional ByVal bitInt As Boolean = False)
        Dim dtbCiudad As Data.DataTable = Nothing
        Try
            dtbCiudad = objRequest.Listar_Ciudad(bitNac, bitInt)
            If Not dtbCiudad Is Nothing Then
                If dtbCiudad.Rows.Count > 0 Then


                    ' Clearing first keeps repeated calls, such as each change of the type
                    ' dropdown, from stacking one city list on another.
                    lstCiudadID.Items.Clear()
                    lstCiudadID.DataSource = dtbCiudad
                    lstCiudadID.DataValueField = "Id_Ciudad_Htl"
                    lstCiudadID.DataTextField = "Ciudad"
                    lstCiudadID.DataBind()
                Else
                    ' An empty result or an error puts "N/A" at the top without clearing, and a
                    ' Nothing result changes nothing. Saving with "N/A" selected fails at CInt in
                    ' lnkActHtlID_ServerClick and shows the hotel error alert.
                    lstCiudadID.Items.Insert(0, "N/A")
                End If
            End If
        Catch ex As Exception
            lstCiudadID.Items.Insert(0, "N/A")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same active-IVA query as Cargar_Iva but returns it as a DataSet whose table is
    ''' named "QV_IVA". Unlike Cargar_Iva, an exception from Fill reaches the caller.
    ''' </summary>
    Function GetIva() As DataSet

        Dim adpQueryIva As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM dbo.QV_IVA WHERE Estatus = 1", _
            ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)


        Dim dtsIva As DataSet = New DataSet()

        adpQueryIva.Fill(dtsIva, "QV_IVA")

        Return dtsIva

    End Function
    ''' <summary>
    ''' Returns the same currencies as Cargar_Moneda in a DataSet table named "QV_Monedas". Errors
    ''' from Fill are not caught here.
    ''' </summary>
    Function GetMoneda() As DataSet

        Dim adpQueryMonedas As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter("SELECT *" & _
            ",Codigo + ' ' + Moneda AS Descripcion" & _
            " FROM QVTAG.dbo.QV_Monedas" & _
            " WHERE Id_Moneda IN (7,43)", _
            ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)

        Dim dtsMonedas As DataSet = New DataSet()

        adpQueryMonedas.Fill(dtsMonedas, "QV_Monedas")

        Return dtsMonedas

    End Function

#Region "Informacion de cada Hotel"
    Sub QueryString_Hotel()

    End Sub
    Sub Info_Hotel()
        'Listar_Hoteles
        Dim strQuery As String = Me.Request.QueryString("id").ToString
        ' strQuery is read outside the Try, so a request without an "id" parameter throws at
        ' ToString and fails the page instead of showing the alert.
        Dim dtbHoteles As Data.DataTable = Nothing
        Try
            ' Setting the first flag asks Listar_Hoteles for the hotel record itself. The contact
            ' and rate loaders set the second or third flag with the same id. Only row 0 of the
            ' result is read.
            dtbHoteles = objRequest.Listar_Hoteles(True, False, False, False, strQuery)

            If Not dtbHoteles Is Nothing Then
                If dtbHoteles.Rows.Count > 0 Then

                    Dim txtNombComc As String = Nothing
                    Dim lstCiudadID_val As String = "0"
                    Dim inpRifID_val As String = Nothing
                    Dim inpRazonSclID_val As String = Nothing
                    Dim inpTelfID_val As String = Nothing
                    Dim inpTelf2ID_val As String = Nothing
                    Dim txtHtlEmlID_val As String = Nothing
                    Dim txtHtlEml2ID_val As String = Nothing
                    Dim chkActivoHtlID_val As Boolean = False
                    Dim txtDirccFis_val As String = Nothing
                    Dim txtDirccFisc_val As String = Nothing
                    Dim txtHtlTwitter_val As String = Nothing
                    Dim txtHtlWhsp_val As String = Nothing
                    Dim txtHtlInstg_val As String = Nothing
                    Dim txtHtlWeb_val As String = Nothing

                    ' Nacional goes through ToString, so a Boolean gives "True" or "False" and
                    ' maps to type "1" or "2"; a null column gives "" and falls to the last
                    ' branch.
                    If dtbHoteles.Rows(0)("Nacional").ToString = "True" Then
                        lst_tipoID.SelectedValue = "1"
                    ElseIf dtbHoteles.Rows(0)("Nacional").ToString = "False" Then
                        lst_tipoID.SelectedValue = "2"
                    Else
                        lst_tipoID.SelectedValue = ""
                    End If

                    ' The city list must be rebuilt for the hotel's type before the stored city is
                    ' selected below. Setting SelectedValue on a filled list throws when the value
                    ' is missing, which lands in the Catch and hides the save link; for example, a
                    ' national hotel whose stored city id appears only in the international list.
                    If lst_tipoID.SelectedValue = "1" Then
                        Listar_Ciudad(True)
                    ElseIf lst_tipoID.SelectedValue = "2" Then
                        Listar_Ciudad(False, True)
                    Else
                        Listar_Ciudad()
                    End If

                    inpRazonSclID_val = dtbHoteles.Rows(0)("Razon_Social").ToString
                    txtNombComc = dtbHoteles.Rows(0)("Nombre").ToString
                    txtDirccFis_val = dtbHoteles.Rows(0)("DireccionFisica").ToString
                    txtDirccFisc_val = dtbHoteles.Rows(0)("DireccionFiscal").ToString
                    inpRifID_val = dtbHoteles.Rows(0)("Rif").ToString

                    lstCiudadID_val = dtbHoteles.Rows(0)("Id_CiudadHtl").ToString
                    inpTelfID_val = dtbHoteles.Rows(0)("Telefono1").ToString
                    inpTelf2ID_val = dtbHoteles.Rows(0)("Telefono2").ToString

                    txtHtlEmlID_val = dtbHoteles.Rows(0)("Correo_1").ToString
                    txtHtlEml2ID_val = dtbHoteles.Rows(0)("Correo_2").ToString

                    txtHtlTwitter_val = dtbHoteles.Rows(0)("Twitter").ToString
                    txtHtlWhsp_val = dtbHoteles.Rows(0)("Whatsapp").ToString
                    txtHtlInstg_val = dtbHoteles.Rows(0)("Instagram").ToString
                    txtHtlWeb_val = dtbHoteles.Rows(0)("Web").ToString

                    ' CBool on a null Activo column throws, which also ends in the error alert.
                    chkActivoHtlID_val = CBool(dtbHoteles.Rows(0)("Activo"))

                    inpRazonSclID.Value = inpRazonSclID_val
                    inpNombComclID.Value = txtNombComc
                    txtaDirccFisicaID.Value = txtDirccFis_val
                    txtaDirccFiscID.Value = txtDirccFisc_val
                    inpRifID.Value = inpRifID_val

                    lstCiudadID.SelectedValue = lstCiudadID_val

                    inpTelfID.Value = inpTelfID_val
                    inpTelf2ID.Value = inpTelf2ID_val
                    inpEmailID.Value = txtHtlEmlID_val
                    inpEmail2ID.Value = txtHtlEml2ID_val
                    txtHtlTwitterID.Value = txtHtlTwitter_val
                    txtHtlWhspID.Value = txtHtlWhsp_val
                    txtHtlInstgID.Value = txtHtlInstg_val
                    txtHtlWebID.Value = txtHtlWeb_val
                    If chkActivoHtlID_val = True Then
                        chkActivoHtlID.Checked = True
                    Else
                        chkActivoHtlID.Checked = False
                    End If

                End If
            End If
        Catch ex As Exception
            ' A hotel that cannot be loaded shows the error alert, and its blank form cannot be saved.
            dvAlertErrID.Visible = True
            lnkActHtlID.Visible = False
        End Try
    End Sub
    Sub Info_ContactosxHotel()
        'Listar_Contactos
        'Listar_Hoteles
        Dim strQuery As String = Me.Request.QueryString("id").ToString
        Dim dtbHoteles As Data.DataTable = Nothing
        Try
            dtbHoteles = objRequest.Listar_Hoteles(False, True, False, False, strQuery)
            If Not dtbHoteles Is Nothing Then
                If dtbHoteles.Rows.Count > 0 Then
                    ' The bound table is kept in ViewState so that btnActContID_Click, on a later
                    ' postback, knows how many grid rows to walk.
                    ViewState("CurrentTable_ContxHtl") = dtbHoteles
                    'binding
                    grvContxHtlID.DataSource = dtbHoteles
                    grvContxHtlID.DataBind()

                Else
                    grvContxHtlID.EmptyDataText = "No hay Datos"
                End If
            Else
                grvContxHtlID.EmptyDataText = "No hay Datos"
            End If
        Catch ex As Exception
            grvContxHtlID.EmptyDataText = "No hay Datos"
        End Try
    End Sub

    Sub Info_TarifasxHotel()
        ' Listar_Tarifas
        Dim strQuery As String = Me.Request.QueryString("id").ToString
        Dim dtbHoteles As Data.DataTable = Nothing
        Try
            ' The omitted fourth argument takes Listar_Hoteles' default; the third flag selects
            ' the rate rows.
            dtbHoteles = objRequest.Listar_Hoteles(False, False, True, , strQuery)
            If Not dtbHoteles Is Nothing Then
                If dtbHoteles.Rows.Count > 0 Then
                    ' Cached for btnActTfaID_Click, which uses its row count to walk the rates
                    ' grid.
                    ViewState("CurrentTable_TfaxHtl") = dtbHoteles
                    'binding
                    grvTfaxHtlID.DataSource = dtbHoteles
                    grvTfaxHtlID.DataBind()
                Else
                    grvTfaxHtlID.EmptyDataText = "No hay Datos"
                End If
            Else
                grvTfaxHtlID.EmptyDataText = "No hay Datos"
            End If
        Catch ex As Exception
            grvTfaxHtlID.EmptyDataText = "No hay Datos"
        End Try
    End Sub
#End Region

    Protected Sub grvContxHtlID_RowCommand(sender As Object, e As System.Web.UI.WebControls.GridViewCommandEventArgs)

    End Sub
    Protected Sub grvContxHtlID_RowDeleting(sender As Object, e As System.Web.UI.WebControls.GridViewDeleteEventArgs)

    End Sub
    Protected Sub grvContxHtlID_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)

    End Sub
    Protected Sub grvContxHtlID_RowEditing(sender As Object, e As System.Web.UI.WebControls.GridViewEditEventArgs)

    End Sub
    Protected Sub grvContxHtlID_RowUpdating(sender As Object, e As System.Web.UI.WebControls.GridViewUpdateEventArgs)

    End Sub
    Protected Sub grvContxHtlID_RowCancelingEdit(sender As Object, e As System.Web.UI.WebControls.GridViewCancelEditEventArgs)

    End Sub
    Protected Sub btnActContID_Click(sender As Object, e As System.EventArgs)

        ' When no contacts table was ever cached, the click does nothing.
        If Not ViewState("CurrentTable_ContxHtl") Is Nothing Then
            Dim dt As System.Data.DataTable = DirectCast(ViewState("CurrentTable_ContxHtl"), System.Data.DataTable)
            Dim i As Integer = 0
            Dim updateQuery As String = Nothing
            Dim NewStatus As Integer = 0

            Try
                If dt.Rows.Count > 0 Then

                    ' z only counts from 1 to the cached row count, while i is the zero-based grid
                    ' row index that goes with it. With 3 cached rows, grid rows 0, 1 and 2 are
                    ' read.
                    For z As Integer = 1 To dt.Rows.Count
                        ' The contact id is the text of the first cell, so that column must stay a
                        ' plain field holding the key. Text that is not a number makes CInt throw
                        ' and ends the loop in the empty Catch; rows already written stay changed
                        ' and the grid is not reloaded.
                        Dim id_HtlContVal As Integer = CInt(grvContxHtlID.Rows(i).Cells(0).Text)

                        ' The check box in the seventh cell gives the new status: checked writes
                        ' Activo = 1 and cleared writes 0. This happens for every row with a
                        ' positive id, whether or not the box changed. For boxes checked, cleared,
                        ' checked, the rows get 1, 0, 1.
                        Dim selectChkCont As CheckBox = DirectCast(grvContxHtlID.Rows(i).Cells(6).FindControl("chkAccept"), CheckBox)
                        If selectChkCont.Checked Then
                            NewStatus = 1
                        Else
                            NewStatus = 0
                        End If

                        If id_HtlContVal > 0 Then

                            updateQuery = "UPDATE dbo.QV_HtlContactos" & _
                                " SET Activo= @Activo" & _
                                " WHERE Id_HtlContactos = @Id_HtlContactos"

                            ' The UPDATE runs as the adapter's select command: Fill opens the
                            ' connection, executes it and closes it again. An UPDATE returns no
                            ' result set, so dtsUpdate stays empty. Each row gets its own adapter
                            ' and connection.
                            Dim adpQueryUpdate As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(updateQuery, _
                                 ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)
                            adpQueryUpdate.SelectCommand.Parameters.AddWithValue("@Activo", NewStatus)
                            adpQueryUpdate.SelectCommand.Parameters.AddWithValue("@Id_HtlContactos", id_HtlContVal)

                            Dim dtsUpdate As DataTable = New DataTable

                            adpQueryUpdate.Fill(dtsUpdate)

                        End If
                        i += 1
                    Next
                    ' Reloading rebinds the grid and replaces the cached table with the saved
                    ' state.
                    Info_ContactosxHotel()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Protected Sub btnActTfaID_Click(sender As Object, e As System.EventArgs)

        ' When no rates table was ever cached, the click does nothing.
        If Not ViewState("CurrentTable_TfaxHtl") Is Nothing Then
            Dim dt As System.Data.DataTable = DirectCast(ViewState("CurrentTable_TfaxHtl"), System.Data.DataTable)
            Dim i As Integer = 0
            Dim updateQuery As String = Nothing
            Dim NewStatus As Integer = 0

            Try
                If dt.Rows.Count > 0 Then

                    For z As Integer = 1 To dt.Rows.Count
                        ' This follows the same walk as btnActContID_Click. The rate id comes from
                        ' the first cell's text and the status from chkTfaActivoID in the fifth
                        ' cell. A non-numeric id or a missing check box stops the loop, and
                        ' earlier rows stay saved.
                        Dim id_HtlTfa As Integer = CInt(grvTfaxHtlID.Rows(i).Cells(0).Text)

                        Dim selectChkTfa As CheckBox = DirectCast(grvTfaxHtlID.Rows(i).Cells(4).FindControl("chkTfaActivoID"), CheckBox)

                        If selectChkTfa.Checked Then
                            NewStatus = 1
                        Else
                            NewStatus = 0
                        End If

                        If id_HtlTfa > 0 Then

                            updateQuery = "UPDATE dbo.QV_HtlTarifa" & _
                                " SET Activo= @Activo" & _
                                " WHERE Id_Tarifa = @Id_Tarifa"

                            ' Fill executes this UPDATE just as in the contacts handler; Activo
                            ' gets 1 or 0 from the box for every row with a positive id.
                            Dim adpQueryUpdate As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(updateQuery, _
                                 ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)
                            adpQueryUpdate.SelectCommand.Parameters.AddWithValue("@Activo", NewStatus)
                            adpQueryUpdate.SelectCommand.Parameters.AddWithValue("@Id_Tarifa", id_HtlTfa)

                            Dim dtsUpdate As DataTable = New DataTable

                            adpQueryUpdate.Fill(dtsUpdate)
                        End If
                        i += 1
                    Next
                    Info_TarifasxHotel()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Repeats Info_Hotel's mapping from type to city list, so changing the type replaces the city
    ''' choices. SelectedValue is compared with the integers 1 and 2 through late-bound numeric
    ''' conversion.
    ''' </summary>
    Private Sub lst_tipoID_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lst_tipoID.SelectedIndexChanged
        If lst_tipoID.SelectedValue = 1 Then
            Listar_Ciudad(True)
        ElseIf lst_tipoID.SelectedValue = 2 Then
            Listar_Ciudad(False, True)
        Else
            Listar_Ciudad()
        End If
    End Sub

    Private Sub lnkActHtlID_ServerClick(sender As System.Object, e As System.EventArgs) Handles lnkActHtlID.ServerClick

        ' The hotel id is read before the Try, so a missing parameter throws out of the handler; a
        ' non-numeric id fails later at CInt(strQuery), inside the Try, and shows the error alert.
        Dim strQuery As String = Me.Request.QueryString("id").ToString

        Dim strSQLUpt As String = Nothing
        Dim txtNombComc As String = Nothing
        Dim lstCiudadID_val As Integer = 0
        Dim lstTipoID_val As Integer = 0
        Dim inpRifID_val As String = Nothing
        Dim inpRazonSclID_val As String = Nothing
        Dim inpTelfID_val As String = Nothing
        Dim inpTelf2ID_val As String = Nothing
        Dim txtHtlEmlID_val As String = Nothing
        Dim txtHtlEml2ID_val As String = Nothing
        Dim txtDirccFis_val As String = Nothing
        Dim txtDirccFisc_val As String = Nothing
        Dim txtHtlTwitter_val As String = Nothing
        Dim txtHtlWhsp_val As String = Nothing
        Dim txtHtlInstg_val As String = Nothing
        Dim txtHtlWeb_val As String = Nothing

        Dim chkActivoHtl_int As Integer = 0

        Try

            inpRazonSclID_val = inpRazonSclID.Value
            txtNombComc = inpNombComclID.Value
            txtDirccFis_val = txtaDirccFisicaID.Value
            txtDirccFisc_val = txtaDirccFiscID.Value
            inpRifID_val = inpRifID.Value
            ' Type "1" saves Nacional = 1 and type "2" saves 0, matching the "True"/"False"
            ' mapping that Info_Hotel reads back.
            lstTipoID_val = CInt(IIf(lst_tipoID.SelectedValue = 1, 1, 0))

            ' The "N/A" placeholder from Listar_Ciudad is not numeric, so CInt throws here and the
            ' error alert is shown.
            lstCiudadID_val = CInt(lstCiudadID.SelectedValue)

            inpTelfID_val = inpTelfID.Value
            inpTelf2ID_val = inpTelf2ID.Value

            txtHtlEmlID_val = inpEmailID.Value
            txtHtlEml2ID_val = inpEmail2ID.Value
            txtHtlTwitter_val = txtHtlTwitterID.Value
            txtHtlWhsp_val = txtHtlWhspID.Value
            txtHtlInstg_val = txtHtlInstgID.Value
            txtHtlWeb_val = txtHtlWebID.Value

            If chkActivoHtlID.Checked = True Then
                chkActivoHtl_int = 1
            Else
                chkActivoHtl_int = 0
            End If

            ' All sixteen columns are overwritten from the form, so an empty field stores an empty
            ' string instead of keeping the old value.
            strSQLUpt = "UPDATE [QVTAG].[dbo].[QV_ListadoHoteles] SET " & _
                "Nombre=@Nombre" & _
                ",Razon_Social=@Razon_Social" & _
                ",Rif=@Rif" & _
                ",DireccionFisica=@DireccionFisica" & _
                ",DireccionFiscal=@DireccionFiscal" & _
                ",Id_CiudadHtl=@Id_CiudadHtl" & _
                ",Telefono1=@Telefono1" & _
                ",Correo_1=@Correo_1" & _
                ",Web=@Web" & _
                ",Twitter=@Twitter" & _
                ",Instagram=@Instagram" & _
                ",Whatsapp=@Whatsapp" & _
                ",Activo=@Activo" & _
                ",Nacional=@Nacional" & _
                ",Telefono2=@Telefono2" & _
                ",Correo_2=@Correo_2" & _
                " WHERE ID_Hoteles= @ID_Hoteles"

            Dim adpQueryUp_Htl As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSQLUpt, _
                ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)
            With adpQueryUp_Htl.SelectCommand.Parameters
                .AddWithValue("@Nombre", txtNombComc)
                .AddWithValue("@Razon_Social", inpRazonSclID_val)
                .AddWithValue("@Rif", inpRifID_val)
                .AddWithValue("@DireccionFisica", txtDirccFis_val)
                .AddWithValue("@DireccionFiscal", txtDirccFisc_val)
                .AddWithValue("@Id_CiudadHtl", lstCiudadID_val)
                .AddWithValue("@Telefono1", inpTelfID_val)
                .AddWithValue("@Correo_1", txtHtlEmlID_val)
                .AddWithValue("@Web", txtHtlWeb_val)
                .AddWithValue("@Twitter", txtHtlTwitter_val)
                .AddWithValue("@Instagram", txtHtlInstg_val)
                .AddWithValue("@Whatsapp", txtHtlWhsp_val)
                .AddWithValue("@Activo", chkActivoHtl_int)
                .AddWithValue("@Nacional", lstTipoID_val)
                .AddWithValue("@Telefono2", inpTelf2ID_val)
                .AddWithValue("@Correo_2", txtHtlEml2ID_val)
                .AddWithValue("@ID_Hoteles", CInt(strQuery))
            End With
            Dim dtbSelect_Htl As DataTable = New DataTable

            ' Fill executes the UPDATE and returns no rows; an id that matches no hotel still
            ' counts as success.
            adpQueryUp_Htl.Fill(dtbSelect_Htl)

            dvAlertOkID.Visible = True
            dvAlertErrID.Visible = False
            ' Reloading rewrites every field from the database. After a failure, this replaces the
            ' user's unsaved input with the stored values.
            Info_Hotel()

        Catch ex As Exception
            dvAlertErrID.Visible = True
            dvAlertOkID.Visible = False
            Info_Hotel()

        End Try

    End Sub
    Private Sub btnAdContID_ServerClick(sender As System.Object, e As System.EventArgs) Handles btnAdContID.ServerClick
        Dim strHtlID As String = Me.Request.QueryString("id").ToString

        Dim strSQLInsCont As String = Nothing
        Dim txtContNwNomb_val As String = Nothing
        Dim txtContNwApell_val As String = Nothing
        Dim txtContNwTelf_val As String = Nothing
        Dim txtContNwEmail_val As String = Nothing
        Dim txtContNwCargo_val As String = Nothing
        Dim chtChkContNwAct_Val As Integer = 0
        ' The user id from the session becomes the Registro column. It is read outside the Try, so
        ' a missing session value throws out of the handler.
        Dim intReg_Cont As Integer = CInt(Session("_ssUserId").ToString)


        txtContNwNomb_val = inpContNwNombId.Value
        txtContNwApell_val = inpContNwApellID.Value
        txtContNwTelf_val = inpContNwTelfID.Value
        txtContNwEmail_val = inpContNwEmailID.Value
        txtContNwCargo_val = inpContNwCargoID.Value
        ' Form values are read before the Try; only the database work below is guarded.
        chtChkContNwAct_Val = CInt(IIf(chkContNwActID.Checked = True, 1, 0))


        Try

            strSQLInsCont = "INSERT INTO [QVTAG].[dbo].[QV_HtlContactos](" & _
            "[Id_Hoteles]" & _
            ",[Nombres]" & _
            ",[Apellidos]" & _
            ",[Telefono]" & _
            ",[Email]" & _
            ",[Cargo]" & _
            ",[Registro]" & _
            ",[Activo])" & _
            "VALUES(" & _
            "@Id_Hoteles" & _
            ",@Nombres" & _
            ",@Apellidos" & _
            ",@Telefono" & _
            ",@Email" & _
            ",@Cargo" & _
            ",@Registro" & _
            ",@Activo" & _
            ")"

            Dim adpQueryInsCont As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSQLInsCont, _
                ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)
            With adpQueryInsCont.SelectCommand.Parameters
                ' The hotel id is passed as the raw query-string text, so SQL Server must convert
                ' it for the insert. A value it cannot convert fails the insert and shows the
                ' contact error alert.
                .AddWithValue("@Id_Hoteles", strHtlID)
                .AddWithValue("@Nombres", txtContNwNomb_val)
                .AddWithValue("@Apellidos", txtContNwApell_val)
                .AddWithValue("@Telefono", txtContNwTelf_val)
                .AddWithValue("@Email", txtContNwEmail_val)
                .AddWithValue("@Cargo", txtContNwCargo_val)
                .AddWithValue("@Registro", intReg_Cont)
                .AddWithValue("@Activo", chtChkContNwAct_Val)
            End With
            Dim dtbSelectCont As DataTable = New DataTable
            adpQueryInsCont.Fill(dtbSelectCont)

            ' Rebinding also refreshes the cached contacts table, so a later status update
            ' includes the new row.
            Info_ContactosxHotel()

            dvAlertContOkID.Visible = True
            dvAlertContErrID.Visible = False
        Catch ex As Exception
            dvAlertContErrID.Visible = True
            dvAlertContOkID.Visible = False
        End Try

    End Sub
    Private Sub btnAdTfaID_ServerClick(sender As System.Object, e As System.EventArgs) Handles btnAdTfaID.ServerClick

        Dim strHtlID As String = Me.Request.QueryString("id").ToString

        Dim strSQLInsTfa As String = Nothing
        Dim intTfaNwMda As Integer = 0
        Dim txtMonto_Val As String = Nothing
        Dim intTfaNwIva As Integer = 0
        Dim txtNota_Val As String = Nothing
        Dim chtChkTfaNwAct_Val As Integer = 0
        ' Registro comes from the session user id as in the contact insert, and is likewise read
        ' outside the Try.
        Dim intReg_Tfa As Integer = CInt(Session("_ssUserId").ToString)

        Try

            ' Both dropdown values go through CInt, so a "No hay datos" item left by a failed
            ' lookup fails here and shows the rate error alert.
            intTfaNwMda = CInt(lstTfaNwMdaID.SelectedValue)
            ' Monto is sent as the raw text, so SQL Server must convert it; input it cannot parse
            ' fails the insert and shows the error alert.
            txtMonto_Val = inpTfaNwMontoID.Value
            intTfaNwIva = CInt(lstTfaNwIvaID.SelectedValue)
            txtNota_Val = txaTfaNwNotaID.Value
            chtChkTfaNwAct_Val = CInt(IIf(chkTfaNwActID.Checked = True, 1, 0))

            ' FechaRegistro is set by GETDATE() on the database server, not from the web server's
            ' clock.
            strSQLInsTfa = "INSERT INTO [QVTAG].[dbo].[QV_HtlTarifa](" & _
                "[Id_Hoteles]" & _
                ",[Id_Moneda]" & _
                ",[Monto]" & _
                ",[Observacion]" & _
                ",[Activo]" & _
                ",[Registro]" & _
                ",[Id_Iva]," & _
                "FechaRegistro)" & _
                "VALUES(" & _
                "@Id_Hoteles" & _
                ",@Id_Moneda" & _
                ",@Monto" & _
                ",@Observacion" & _
                ",@Activo" & _
                ",@Registro" & _
                ",@Id_Iva," & _
                "GETDATE())"

            Dim adpQueryInsTfa As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(strSQLInsTfa, _
                ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString)
            With adpQueryInsTfa.SelectCommand.Parameters
                .AddWithValue("@Id_Hoteles", strHtlID)
                .AddWithValue("@Id_Moneda", intTfaNwMda)
                .AddWithValue("@Monto", txtMonto_Val)
                .AddWithValue("@Observacion", txtNota_Val)
                .AddWithValue("@Activo", chtChkTfaNwAct_Val)
                .AddWithValue("@Registro", intReg_Tfa)
                .AddWithValue("@Id_Iva", intTfaNwIva)
            End With
            Dim dtbSelectTfa As DataTable = New DataTable
            adpQueryInsTfa.Fill(dtbSelectTfa)

            ' Rebinding also refreshes the cached rates table, so a later status update covers the
            ' new rate.
            Info_TarifasxHotel()

            dvAlertTfaOkID.Visible = True
            dvAlertTfaErrID.Visible = False
        Catch ex As Exception
            dvAlertTfaErrID.Visible = True
            dvAlertTfaOkID.Visible = False
        End Try

    End Sub
    Private Sub lnkCanclrHtlID_ServerClick(sender As System.Object, e As System.EventArgs) Handles lnkCanclrHtlID.ServerClick
        Dim strHtlID As String = Me.Request.QueryString("id").ToString
        ' Redirecting to the page with the same id makes a fresh GET, so IsPostBack is False and
        ' Carga_Variables reloads every area, discarding unsaved edits and hiding all alerts.
        Response.Redirect("htl_edit.aspx?id=" & strHtlID)
    End Sub
End Class
