<Collection("Site")>
Public Class PublicPagesTests
    Private Const Content As String = "ctl00$ContentPlaceHolder1$"

    <Fact>
    Public Sub AboutPagesShowTheirText()
        Dim browser As New Browser
        Assert.Contains("بوابة المحاضرات", browser.GetPage("/about.aspx").Body)
        Assert.Contains("The lecture portal", browser.GetPage("/AboutEn.aspx").Body)
    End Sub

    <Fact>
    Public Sub MasterLoginAndEnglishButtonsRedirect()
        Dim browser As New Browser
        browser.GetPage("/AboutEn.aspx")
        Assert.Equal("/Login.aspx", browser.Post("/AboutEn.aspx", "ctl00$IDBtnlogin", "Login").Location)
        Assert.Equal("/DefaultEn.aspx", browser.Post("/AboutEn.aspx", "__EVENTTARGET", "ctl00$LBtnEnglish").Location)
    End Sub
End Class
