Option Strict On
Option Explicit On

Partial Public Class ctr_mnLft

    '''<summary>
    '''Control lnkListHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lnkListHtlID As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''Control lnkNwHtlID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lnkNwHtlID As Global.System.Web.UI.HtmlControls.HtmlAnchor
End Class
