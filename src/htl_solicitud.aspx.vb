''' <summary>
''' Page code-behind with only an empty load handler and no server logic.
''' </summary>
Public Class htl_solicitud
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
