Imports System.Web.UI.WebControls
Imports System.Web.UI

Public Class lectures
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Clears the frame on every request, including postbacks; grid events are raised after Load,
    ''' so a row click in the same request still sets the video.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        VideoFrame.Attributes("Src") = ""
    End Sub

    Private Sub GridView1_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        ' CommandArgument is an Object and is converted to String implicitly when passed in.
        VideoFrame.Attributes("Src") = ConvertToEmbedUrl(e.CommandArgument)
    End Sub
    Private Function ConvertToEmbedUrl(youtubeUrl As String) As String
        Dim embedUrl As String
        Dim videoId As String
        'Transform youtube URL link 
        If InStr(youtubeUrl, "watch?v=") > 0 Then
            videoId = Mid(youtubeUrl, InStr(youtubeUrl, "watch?v=") + 8, 11)
            embedUrl = "https://www.youtube.com/embed/" & videoId
        ElseIf InStr(youtubeUrl, "youtu.be/") > 0 Then
            ' Short links keep everything after "youtu.be/", so any query string stays attached to
            ' the ID.
            videoId = Mid(youtubeUrl, InStr(youtubeUrl, "youtu.be/") + 9)
            embedUrl = "https://www.youtube.com/embed/" & videoId
        Else
            ' Any other input makes the frame show a plain-text message instead of a video.
            embedUrl = "data:text/plain,Invalid YouTube URL"
        End If

        Return embedUrl
    End Function
    Protected Sub GridView1_Sorted(sender As Object, e As EventArgs) Handles GridView1.Sorted
        ' Sorting leaves the frame empty rather than showing the video of a row that may have
        ' moved.
        VideoFrame.Attributes("src") = ""
    End Sub

    Private Sub GridView1_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles GridView1.PageIndexChanging
        VideoFrame.Attributes("src") = ""

    End Sub

End Class
