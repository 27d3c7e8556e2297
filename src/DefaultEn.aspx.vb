Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class DefaultEn
    Inherits System.Web.UI.Page
    '
    ' Display current time on a label 
    ' and automatically update
    ' the time every second
    '
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' call GetTime subroutine         
        'if we didn't do that,
        ' initial load will be blank    
        '
        GetTime()

    End Sub
    Private Sub GridView1_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        'This for load the avilable lecture for each grid view raw button 
        Response.Redirect(e.CommandArgument)
    End Sub


    Private Sub GridView1_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles GridView1.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            ' Load Live site link
            Dim btnLiveURL As LinkButton = CType(e.Row.FindControl("LinkButtonLiveURL"), LinkButton)
            btnLiveURL.Attributes("onclick") = "window.open('" + btnLiveURL.CommandArgument + "','_blank'); return false;"

        End If
    End Sub

    Private Sub GetTime()

        ' Baghdad is UTC plus three hours all year, with no daylight saving time.
        Dim CurrentTime As DateTime = DateTime.UtcNow.AddHours(3)
        ' convert time to hh:mm format
        Dim Time As String = CurrentTime.ToString("hh:mm tt")
        ' convert date to  format
        Dim Shortdate As String = CurrentTime.ToString("dddd dd - MMMM -yyyy")

        'Set the time to Time label on web form.

        IDLblClock.Text = "Baghdad Time " + Time + " on " + Shortdate


    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        GetTime()
    End Sub
End Class
