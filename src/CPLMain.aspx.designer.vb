Option Strict On
Option Explicit On

Partial Public Class CPLMain

    '''<summary>
    '''IDLectureName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents IDLectureName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''IDFullName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents IDFullName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''IDLectureEmail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents IDLectureEmail As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''IDEmail control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents IDEmail As Global.System.Web.UI.WebControls.Label
End Class
