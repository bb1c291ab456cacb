''' <summary>
''' Left menu control whose two server-side links redirect to the hotel list page or the new-hotel
''' page. The "~" paths resolve from the application root wherever the control is placed.
''' </summary>
Public Class ctr_mnLft
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub lnkListHtlID_ServerClick(sender As Object, e As System.EventArgs) Handles lnkListHtlID.ServerClick
        Response.Redirect("~/app-mod/hoteles/Perfil/htl_list.aspx")
    End Sub

    Private Sub lnkNwHtlID_ServerClick(sender As Object, e As System.EventArgs) Handles lnkNwHtlID.ServerClick
        Response.Redirect("~/app-mod/hoteles/Perfil/nuevo_htl.aspx")
    End Sub
End Class
