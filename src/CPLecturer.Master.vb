Imports System.Web.UI
Imports System.Web.UI.WebControls
Public Class CPLecturer
    Inherits System.Web.UI.MasterPage
    Protected Lect As Lectinfo
    ''' <summary>
    ''' Copies the login entry to "LectureInfo", the key content pages read; it runs in Init,
    ''' before their Load.
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        Lect = Session("Lecturer")
        BtnLogOut.Text = Lect.FullName & vbCrLf & " Logout"
        Session("LectureInfo") = Lect
    End Sub

    Protected Sub BtnLogOut_Click(sender As Object, e As EventArgs) Handles BtnLogOut.Click
        Response.Redirect("index.aspx")
    End Sub
End Class
