''' <summary>
''' Master page whose login button redirects to Login.aspx and whose English link redirects to
''' DefaultEn.aspx; its load handler does nothing.
''' </summary>
Public Class Site1
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Protected Sub IDBtnlogin_Click(sender As Object, e As EventArgs) Handles IDBtnlogin.Click
        Response.Redirect("~\Login.aspx")
    End Sub

    Protected Sub LBtnEnglish_Click(sender As Object, e As EventArgs) Handles LBtnEnglish.Click
        'redirect to the english version if the page
        Response.Redirect("DefaultEn.aspx")
    End Sub

End Class
