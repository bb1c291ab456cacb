' Page that, when the drop-down selection changes, shows the selected value in a browser alert.
Imports System.Web

Public Class Test1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub DropDownList1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DropDownList1.SelectedIndexChanged
        ' Encoding with True adds surrounding quotes and escapes the value, so it enters the
        ' script as one JavaScript string literal.
        ClientScript.RegisterStartupScript(Me.GetType(), "MsgBox", "alert(" & HttpUtility.JavaScriptStringEncode(DropDownList1.SelectedValue, True) & ");", True)
    End Sub
End Class
