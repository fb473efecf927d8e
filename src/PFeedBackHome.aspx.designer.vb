Option Strict On
Option Explicit On


Partial Public Class PF_PFeedBackHome

    '''<summary>
    '''hdWithoutOPDRooms control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hdWithoutOPDRooms As Global.System.Web.UI.HtmlControls.HtmlInputHidden
End Class
