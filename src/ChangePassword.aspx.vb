Imports System.Data.SqlClient
Imports System.Configuration
''' <summary>
''' Lets a signed-in lecturer replace their password after confirming the old one, and counts the
''' attempts in session state.
''' </summary>
Public Class ChangePassword
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the Lectinfo that Page_Load takes from session on every request, so it is set before
    ''' the click handler reads it.
    ''' </summary>
    Dim ObjLecture As Lectinfo
    Dim VarPassWordChanged As Boolean
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        VarPassWordChanged = False
        If Not IsPostBack Then
            ' The attempt counter is set to zero only when it is missing on a first, non-postback
            ' load, so later postbacks keep counting.
            If Session("Co") Is Nothing Then
                Session("Co") = 0
            End If
        End If
        BtnSave.Enabled = True
        ' Requires session key LectureInfo to hold a Lectinfo, and the email box is refilled from
        ' it on every request.
        ObjLecture = CType(Session("LectureInfo"), Lectinfo)
        TxbEmail.Text = ObjLecture.EMail
    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        LblPasswordChange.Text = ""
        LblMessage.Text = ""
        TxbEmail.Text = ObjLecture.EMail
        ' Every click while the counter is 3 or less counts as an attempt, success included:
        ' counts 0, 1, 2 and 3 become 1 to 4, so four attempts are checked and the fifth click,
        ' seeing 4, redirects to index.aspx.
        If Session("Co") <= 3 Then
            Session("Co") = CInt(Session("Co")) + 1
            If ObjLecture.Password = TxbOldPassword.Text Then
                If TxbNewPassword.Text = TxbConfirmNewPassword.Text Then
                    LblMessage.Text = ""
                    ' Matching but empty new passwords pass the checks above yet are skipped here,
                    ' leaving both labels blank.
                    If TxbNewPassword.Text.Length > 0 Then
                        ' The in-memory password changes only after the database confirms an
                        ' updated row.
                        If UpdatePassword(ObjLecture.ID, TxbNewPassword.Text) Then
                            ObjLecture.Password = TxbNewPassword.Text
                            LblPasswordChange.Text = "Password successfully changed"
                        End If
                    End If
                Else
                    LblMessage.Text = "Invalid password"
                    ClearBoxes()
                End If
            Else
                LblMessage.Text = "Invalid password"
                ClearBoxes()
            End If
        ElseIf Session("Co") = 4 Then
            Response.Redirect("index.aspx")
        End If
    End Sub

    Private Sub ClearBoxes()
        TxbOldPassword.Text = ""
        TxbNewPassword.Text = ""
        TxbConfirmNewPassword.Text = ""
    End Sub

    ''' <summary>
    ''' Returns True only when the UPDATE touches at least one row for VarID. No match gives False
    ''' with no message, while a connection or query exception shows a retry message and also gives
    ''' False.
    ''' </summary>
    Private Function UpdatePassword(VarID As Long, VarPassword As String) As Boolean
        Dim VarReturn As Boolean = False
        Dim ConStr As String = ConfigurationManager.ConnectionStrings("db9261ConnectionString").ConnectionString
        Using Con As New SqlConnection(ConStr)
            Dim StrQuery As String
            StrQuery = "Update Lecturers.TLectureresInfo SET Password=@PLectPassword" &
                " Where LecturerID=@PLectID"
            Using Cmd As New SqlCommand(StrQuery, Con)
                Cmd.Parameters.AddWithValue("@PLectID", VarID)
                Cmd.Parameters.AddWithValue("@PLectPassword", VarPassword)
                Try
                    Con.Open()
                    If Cmd.ExecuteNonQuery > 0 Then
                        VarReturn = True
                    Else
                        VarReturn = False
                    End If
                Catch ex As Exception
                    LblMessage.Text = "Re Try Save Password"
                    VarReturn = False
                End Try
            End Using
        End Using
        Return VarReturn
    End Function

End Class
