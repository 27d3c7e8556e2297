' Shows the current Baghdad time on first load and again on each Timer1 tick, and handles a grid
' of links. Each row's link button opens its URL in a new tab from script, while a row command
' that does post back redirects to its argument.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class _default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GetTime()
    End Sub

    Private Sub GridView1_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        Response.Redirect(e.CommandArgument)
    End Sub
    Private Sub GridView1_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles GridView1.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim btnLink As LinkButton = CType(e.Row.FindControl("LinkButtonLiveURL"), LinkButton)
            ' Returning false stops the button's postback, so the URL opens client-side instead of
            ' going through RowCommand.
            btnLink.Attributes("onclick") = "window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(btnLink.CommandArgument) & "','_blank'); return false;"
        End If
    End Sub
    Private Sub GetTime()
        Dim NowTime As DateTime = DateTime.UtcNow
        ' Baghdad time is UTC plus three hours all year.
        Dim IraqBagdad As DateTime = NowTime.AddHours(3)
        ' Uses the 12-hour format: 21:30 UTC becomes 00:30 on the next day, shown as 12:30 AM with
        ' the next date.
        Dim strTime As String = IraqBagdad.ToString("hh:mm tt")
        Dim strDay As String = IraqBagdad.ToString("dd-MM-yyyy")
        IDLblClock.Text = "ساعة بغداد " & strTime & " / تاريخ " & strDay

    End Sub

    Protected Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        GetTime()
    End Sub
End Class
