''' <summary>
''' Shows the logged-in lecturer's name and email from the "Lecturer" session entry and copies that
''' object to the "LectureInfo" key.
''' </summary>
Public Class CPLMain
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim LectData As Lectinfo = Session("Lecturer")
        IDFullName.Text = LectData.FullName
        IDEmail.Text = LectData.EMail
        Session("LectureInfo") = LectData
    End Sub

End Class
