Imports System.Web.UI.WebControls

Public Class htl_list
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Data-access object whose Listar_Hoteles supplies the grid's table; a new one is built with
    ''' each page instance, so it keeps nothing between requests.
    ''' </summary>
    Dim objRequest As New Request

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loading and relabelling happen only on the first request; postbacks do not call
        ' Listar_Hoteles again.
        If Not IsPostBack Then
            ' A missing session flag also compares equal to False here, so a user without the flag
            ' is sent to the login page, the same as one whose flag is False.
            If Session("bitLogin") = False Then
                Response.Redirect("~/app-mod/account/login.aspx")
            Else
                Carga_Variables()
            End If
        End If
    End Sub
    Sub Carga_Variables()
        Listar_Hoteles()
    End Sub

    Sub Listar_Hoteles()
        Dim dt As DataTable = Nothing
        Try
            dt = objRequest.Listar_Hoteles(True, False, False, False, 0)
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    Me.grvHotelesID.DataSource = dt
                    Me.grvHotelesID.DataBind()
                    Dim num_filas As Integer
                    Me.grvHotelesID.UseAccessibleHeader = True
                    ' HeaderRow only exists after DataBind, and at least one row was bound here,
                    ' so it is set; with accessible headers on, the header renders inside a thead
                    ' section with th cells.
                    Me.grvHotelesID.HeaderRow.TableSection = TableRowSection.TableHeader
                    num_filas = grvHotelesID.Rows.Count
                    If num_filas > 0 Then
                        ' Cells 5 and 3 arrive as the text "True" or "False" and each is replaced
                        ' by a label; for example, a row showing True in cell 5 and False in cell
                        ' 3 ends as a green "Activo" chip and "NO".
                        For y As Integer = 0 To num_filas - 1
                            If grvHotelesID.Rows(y).Cells(5).Text = "True" Then
                                grvHotelesID.Rows(y).Cells(5).Text = "Activo"
                                grvHotelesID.Rows(y).Cells(5).CssClass = "chip green lighten-5 green-text"
                                grvHotelesID.Rows(y).Cells(5).Attributes.CssStyle.Add("margin-top", "4%")
                            ElseIf grvHotelesID.Rows(y).Cells(5).Text = "False" Then
                                grvHotelesID.Rows(y).Cells(5).Text = "Inactivo"
                                grvHotelesID.Rows(y).Cells(5).CssClass = "chip red lighten-5 red-text"
                                grvHotelesID.Rows(y).Cells(5).Attributes.CssStyle.Add("margin-top", "4%")
                            Else
                                ' Any other text in cell 5, including a blank cell, becomes an
                                ' orange "s/c" chip.
                                grvHotelesID.Rows(y).Cells(5).Text = "s/c"
                                grvHotelesID.Rows(y).Cells(5).CssClass = "chip orange lighten-5 orange-text"
                                grvHotelesID.Rows(y).Cells(5).Attributes.CssStyle.Add("margin-top", "4%")
                            End If
                            ' Empty text and any text other than True or False both end up as "?".
                            If grvHotelesID.Rows(y).Cells(3).Text = "" Or grvHotelesID.Rows(y).Cells(3).Text = Nothing Then
                                grvHotelesID.Rows(y).Cells(3).Text = "?"
                            ElseIf grvHotelesID.Rows(y).Cells(3).Text = "True" Then
                                grvHotelesID.Rows(y).Cells(3).Text = "SI"
                            ElseIf grvHotelesID.Rows(y).Cells(3).Text = "False" Then
                                grvHotelesID.Rows(y).Cells(3).Text = "NO"
                            Else
                                grvHotelesID.Rows(y).Cells(3).Text = "?"
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure while loading or relabelling leaves a grid bound to an empty table, so
            ' EmptyDataText is shown and no partly relabelled rows remain.
            Me.grvHotelesID.EmptyDataText = "No hay Datos"
            Me.grvHotelesID.DataSource = New DataTable
            Me.grvHotelesID.DataBind()
        End Try
    End Sub

    Protected Sub grvHotelesID_RowCommand(sender As Object, e As GridViewCommandEventArgs)
        ' The command argument is the clicked row's index, and cell 0 holds that row's hotel id;
        ' for example, index 2 with cell text 15 redirects to htl_detalle.aspx?id=15.
        If e.CommandName = "cmnDetalleHtl" Then
            Dim XFilaCmnd As Integer = 0
            Dim Id_Hotel As Integer = 0
            Dim variables As String = ""
            Try
                XFilaCmnd = Convert.ToInt32(e.CommandArgument)
                Id_Hotel = CInt(Me.grvHotelesID.Rows(XFilaCmnd).Cells(0).Text)
                variables = "id=" & Id_Hotel
                Response.Redirect("htl_detalle.aspx?" + variables)
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
