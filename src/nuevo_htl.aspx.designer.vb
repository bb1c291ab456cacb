Partial Public Class nuevo_htl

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
    '''lnkGnralID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkGnralID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''lnkrrssID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkrrssID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''lnkContID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkContID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''lnkTfaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkTfaID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''dvgeneralID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvgeneralID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''inpRazonSclID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpRazonSclID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpNombComclID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpNombComclID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''lstTipoRifID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lstTipoRifID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''inpRifID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpRifID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''lst_tipoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lst_tipoID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lstCiudadID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lstCiudadID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''inpTelfID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpTelfID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpTelf2ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpTelf2ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpEmailID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpEmailID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpEmail2ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpEmail2ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtaDirccFiscID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtaDirccFiscID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''txtaDirccFisicaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtaDirccFisicaID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''btnRegHtlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnRegHtlID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''btnCanclHtlID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnCanclHtlID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''dvAlertOkID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvAlertOkID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''dvAlertErrID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvAlertErrID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''dvcontactoID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvcontactoID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''grvContactosID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grvContactosID As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''dvtarifaID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvtarifaID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''grvTarifasID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grvTarifasID As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''dvsociallinkID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dvsociallinkID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''inpHtlWebID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpHtlWebID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpHtlTwtID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpHtlTwtID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpHtlFacbID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpHtlFacbID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpHtlInstgID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpHtlInstgID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''inpHtlWtspID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents inpHtlWtspID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ctrFooter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ctrFooter As Global.FENDAFEN.ctr_footer
End Class
