Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Configuration

Public Class Login
    Inherits System.Web.UI.Page
    Dim LectFullName As String
    Dim LectPassword As String
    Dim LectEmail As String
    Dim LectID As Long

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LblMessageInfo.Text = ""
    End Sub

    Protected Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        'this code for lecturer login using lecturer email and password 
        LblMessageInfo.Text = ""

        'Variables stored lecturer information
        Dim Lect As New Lectinfo
        LectID = 0
        LectFullName = ""
        LectPassword = ""
        LectEmail = ""
        'Reciving Lecturer Email
        LectEmail = TxbLecturerEmail.Text.Trim
        'Reciving Lecturer password
        LectPassword = TxbPassword.Text.Trim
        'Retriving Lecturer full name to used it as a display 
        LectFullName = FunFullName(LectEmail, LectPassword)

        If TxbLecturerEmail.Text = "" Or TxbPassword.Text = "" Then
            LblMessageInfo.Text = "Please insert valid lecturer Email and password"

        Else

            If LectFullName.Length > 0 Then
                Lect.Password = LectPassword
                Lect.EMail = LectEmail
                Lect.FullName = LectFullName
                Lect.ID = LectID
                'Session used to transfer variables between web pages, 
                'we use it to close to open to each other with small code.
                Session("Lecturer") = Lect

                Response.Redirect("CPLMain.aspx")
            Else
                LblMessageInfo.Text = "Please insert valid lecturer Email and password"
            End If
        End If

    End Sub


    Private Function FunFullName(ByVal VarEmail As String, ByVal VarPassword As String) As String
        '1. Defining database connection
        Dim db9261_conString = ConfigurationManager.ConnectionStrings("db9261ConnectionString").ConnectionString

        Dim LecturerName As String = ""

        Using db9261_con As New SqlConnection(db9261_conString)
            ' Defining SQL Command with parameters
            Dim db9261_SQL As String
            'Passing the parameters using @
            ' 2. Defining SQL Command 
            db9261_SQL = "SELECT FullName,LecturerID FROM Lecturers.TLectureresInfo Where Email = @PLectEmail And Password = @PLectPassword"
            ' Sending SQL Command and database connection together
            Using db9261_com As New SqlCommand(db9261_SQL, db9261_con)

                ' 3. Defining Parameters and value for parameters
                db9261_com.Parameters.AddWithValue("@PLectEmail", VarEmail)
                db9261_com.Parameters.AddWithValue("@PLectPassword", VarPassword)

                ' 4. Defining data reader and Executing the SQL command
                ' using Execute-Reader          
                db9261_con.Open()
                Using db9261_dr As SqlDataReader = db9261_com.ExecuteReader()

                    If db9261_dr.Read Then
                        LecturerName = db9261_dr("FullName").ToString
                        LectID = db9261_dr("LecturerID")
                    End If
                End Using
                Return LecturerName
            End Using
        End Using
    End Function

End Class
