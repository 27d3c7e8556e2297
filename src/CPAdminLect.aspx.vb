' Lets a logged-in lecturer view and edit their own row in Lecturers.TLectureresInfo. On the first
' request Page_Load takes the lecturer from session, and ReadInfo fills the six text boxes; on
' postback the boxes keep what the user typed. Each TextChanged handler sets a flag for the
' current request. ASP.NET raises change events after Load but before the button's Click, so
' BtnSave_Click sees that flag and runs UpdateLeturerInfo only when some box differs from its
' previous value.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Configuration

Public Class CPAdminLect
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Session copy of the lecturer; its ID keys both the read and the update.
    ''' </summary>
    Dim ObjectLecturer As Lectinfo
    ''' <summary>
    ''' Not kept between requests: Load clears it, the change handlers set it, and Save reads it,
    ''' all within one postback.
    ''' </summary>
    Dim BoxesCahnged As Boolean
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The master page stores this key in its own Init, which runs before this Load.
        ObjectLecturer = Session("LectureInfo")
        ' Filling the boxes only on the first request keeps posted edits from being replaced by
        ' database values before Save runs.
        If Not IsPostBack Then
            ReadInfo(ObjectLecturer.ID)
        End If
        ' Change events run after Load, so setting False here does not erase the marks they make.
        BoxesCahnged = False
        LblMessage.Text = ""

    End Sub

    Private Sub ReadInfo(ByVal VarLecturerID As Long)
        Dim DBconStr As String = ConfigurationManager.ConnectionStrings("db9261ConnectionString").ConnectionString
        Using DBConn As New SqlConnection(DBconStr)
            Dim DBQuery As String = "SELECT FullName,Email,MpbileNo,Affiliation,Nationality,Note FROM Lecturers.TLectureresInfo Where LecturerID=@PLectID"
            Using InfoCMD As New SqlCommand(DBQuery, DBConn)
                InfoCMD.Parameters.AddWithValue("@PLectID", VarLecturerID)
                DBConn.Open()
                Using DBreader As SqlDataReader = InfoCMD.ExecuteReader
                    ' If no row matches the ID the boxes keep their current text; NULL columns
                    ' become empty strings through ToString.
                    If DBreader.Read Then
                        TxbFullName.Text = DBreader("FullName").ToString
                        TxbEmail.Text = DBreader("Email").ToString
                        TxbMobileNo.Text = DBreader("MpbileNo").ToString
                        TxbAffilation.Text = DBreader("Affiliation").ToString
                        TxbNationality.Text = DBreader("Nationality").ToString
                        TxbNote.Text = DBreader("Note").ToString

                    End If
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Writes all six boxes back to the row for the session lecturer and reports the outcome in
    ''' LblMessage.
    ''' </summary>
    Private Sub UpdateLeturerInfo()
        LblMessage.Text = ""
        Dim DBconStr As String = ConfigurationManager.ConnectionStrings("db9261ConnectionString").ConnectionString
        Using DBConn As New SqlConnection(DBconStr)
            Dim DBQuery As String = "UPDATE Lecturers.TLectureresInfo SET FullName=@PLectFullName,Email=@PLectEmail,MpbileNo=@PLectMobileNo,Affiliation=@PLectAffiliation,Nationality=@PLectNationality,Note=@PLectNote Where LecturerID=@PLectID"
            Using InfoCMD As New SqlCommand(DBQuery, DBConn)
                InfoCMD.Parameters.AddWithValue("@PLectID", ObjectLecturer.ID)
                InfoCMD.Parameters.AddWithValue("@PLectFullName", TxbFullName.Text)
                InfoCMD.Parameters.AddWithValue("@PLectEmail", TxbEmail.Text)
                InfoCMD.Parameters.AddWithValue("@PLectMobileNo", TxbMobileNo.Text)
                InfoCMD.Parameters.AddWithValue("@PLectAffiliation", TxbAffilation.Text)
                ' Only nationality is trimmed; the other values are saved exactly as typed.
                InfoCMD.Parameters.AddWithValue("@PLectNationality", TxbNationality.Text.Trim)
                InfoCMD.Parameters.AddWithValue("@PLectNote", TxbNote.Text)
                Try
                    DBConn.Open()
                    Dim TotRows As Integer
                    TotRows = InfoCMD.ExecuteNonQuery()
                    ' Zero rows means no row had this ID, so the message stays blank.
                    If TotRows > 0 Then

                        LblMessage.Text = "Changed is saved"
                    Else
                        LblMessage.Text = ""
                    End If
                Catch ex As Exception

                    ' Connection or SQL errors are shown to the user rather than thrown.
                    LblMessage.Text = ex.Message
                End Try

            End Using
        End Using

    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' With no TextChanged event in this postback the click does nothing, so an unchanged form
        ' issues no UPDATE.
        If BoxesCahnged Then
            UpdateLeturerInfo()
        Else

        End If
    End Sub


    Private Sub TxbFullName_TextChanged(sender As Object, e As EventArgs) Handles TxbFullName.TextChanged
        BoxesCahnged = True
    End Sub

    Private Sub TxbEmail_TextChanged(sender As Object, e As EventArgs) Handles TxbEmail.TextChanged
        BoxesCahnged = True
    End Sub

    Private Sub TxbMobileNo_TextChanged(sender As Object, e As EventArgs) Handles TxbMobileNo.TextChanged
        BoxesCahnged = True
    End Sub

    Private Sub TxbAffilation_TextChanged(sender As Object, e As EventArgs) Handles TxbAffilation.TextChanged
        BoxesCahnged = True
    End Sub

    Private Sub TxbNationality_TextChanged(sender As Object, e As EventArgs) Handles TxbNationality.TextChanged
        BoxesCahnged = True
    End Sub

    Private Sub TxbNote_TextChanged(sender As Object, e As EventArgs) Handles TxbNote.TextChanged
        BoxesCahnged = True
    End Sub
End Class
