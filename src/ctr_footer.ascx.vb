''' <summary>
''' User control with an empty load handler, so it adds no server-side behavior.
''' </summary>
Public Class ctr_footer
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
