''' <summary>
''' Header control whose logout link abandons the session and redirects to the login page, which
''' ends the current response.
''' </summary>
Public Class ctr_header
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub lnkSalirID_ServerClick(sender As Object, e As System.EventArgs) Handles lnkSalirID.ServerClick
        Session.Abandon()
        Response.Redirect("~/app-mod/account/login.aspx")
    End Sub
End Class
