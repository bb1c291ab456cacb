Option Strict On
Option Explicit On

Partial Public Class ctr_header

    '''<summary>
    '''Control lnkSalirID.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents lnkSalirID As Global.System.Web.UI.HtmlControls.HtmlAnchor
End Class
