''' <summary>
''' Page whose load, paging, edit and add handlers are empty. Only Button1's click acts, registering
''' a startup script that shows a browser alert after the postback. The "MsgBox" key keeps the
''' script from being emitted twice per request.
''' </summary>
Public Class blank
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        ClientScript.RegisterStartupScript(Me.GetType(), "MsgBox", "alert('test');", True)
    End Sub

    Protected Sub GridView1_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs)
    End Sub

    Protected Sub lnkEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

End Class
