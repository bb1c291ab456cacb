Option Strict On
Option Explicit On


Partial Public Class htl_edit

    '''<summary>
    '''Control form1.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Control ctrHeaderID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ctrHeaderID As Global.FENDAFEN.ctr_header

    '''<summary>
    '''Control ctrMnLftID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ctrMnLftID As Global.FENDAFEN.ctr_mnLft

    '''<summary>
    '''Control lnkActHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lnkActHtlID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Control lnkCanclrHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lnkCanclrHtlID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Control dvAlertOkID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertOkID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control dvAlertErrID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertErrID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control inpRazonSclID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpRazonSclID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpNombComclID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpNombComclID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtaDirccFiscID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtaDirccFiscID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''Control txtaDirccFisicaID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtaDirccFisicaID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''Control lstTipoRifID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lstTipoRifID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control inpRifID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpRifID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control lst_tipoID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lst_tipoID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control lstCiudadID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lstCiudadID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control inpTelfID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpTelfID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpTelf2ID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpTelf2ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpEmailID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpEmailID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpEmail2ID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpEmail2ID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtHtlTwitterID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtHtlTwitterID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtHtlWhspID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtHtlWhspID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtHtlInstgID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtHtlInstgID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtHtlFacbkID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtHtlFacbkID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control txtHtlWebID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txtHtlWebID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control chkActivoHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents chkActivoHtlID As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Control A1.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents A1 As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Control dvAlertContOkID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertContOkID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control dvAlertContErrID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertContErrID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control grvContxHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents grvContxHtlID As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control A2.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents A2 As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Control dvAlertTfaOkID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertTfaOkID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control dvAlertTfaErrID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents dvAlertTfaErrID As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control grvTfaxHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents grvTfaxHtlID As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Control inpContNwNombId.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpContNwNombId As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpContNwApellID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpContNwApellID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpContNwEmailID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpContNwEmailID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpContNwTelfID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpContNwTelfID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control inpContNwCargoID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpContNwCargoID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control chkContNwActID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents chkContNwActID As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Control btnAdContID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents btnAdContID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''Control lstTfaNwMdaID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lstTfaNwMdaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control inpTfaNwMontoID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents inpTfaNwMontoID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Control lstTfaNwIvaID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lstTfaNwIvaID As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control txaTfaNwNotaID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents txaTfaNwNotaID As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''Control chkTfaNwActID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents chkTfaNwActID As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''Control btnAdTfaID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents btnAdTfaID As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''Control ctrFooter.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ctrFooter As Global.FENDAFEN.ctr_footer
End Class
