Partial Public Class htl_detalle

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''ctrHeaderID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrHeaderID As Global.FENDAFEN.ctr_header

    '''<summary>
    '''ctrMnLftID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrMnLftID As Global.FENDAFEN.ctr_mnLft

    '''<summary>
    '''txtHtlNombreID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlNombreID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtHtlCiudadID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlCiudadID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtHtlPaisID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlPaisID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtHtlidID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlidID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lnkHtlEditID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkHtlEditID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''txtHtlRsID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlRsID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlRifID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlRifID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlFecRegID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlFecRegID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlRegID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlRegID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlStatusID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlStatusID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''grvContxHtlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grvContxHtlID As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''txtHtlCadenaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlCadenaID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlEmailID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlEmailID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlEmail02ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlEmail02ID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlTelfID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlTelfID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlTelf02ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlTelf02ID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlDccFisicaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlDccFisicaID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlDccFiscalID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlDccFiscalID As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''txtHtlTwitterID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlTwitterID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''txtHtlInstgID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlInstgID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''txtHtlWhspID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtHtlWhspID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''grvTarifaxHtl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grvTarifaxHtl As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''ctrFooter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrFooter As Global.FENDAFEN.ctr_footer
End Class
