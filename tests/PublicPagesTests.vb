''' <summary>
''' Checks the pages anyone can open without signing in: the Arabic and English about pages, the
''' master page's buttons, the home page's clock and live lecture links, and the recorded lectures
''' grid. Each test GETs its page before posting, so that Browser sends back that page's view state.
''' The expected links, titles and video ids are data loaded for the Site fixture.
''' </summary>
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
        ' Link buttons post back through __doPostBack and have no form field, so the control is
        ' named in __EVENTTARGET instead.
        Assert.Equal("/DefaultEn.aspx", browser.Post("/AboutEn.aspx", "__EVENTTARGET", "ctl00$LBtnEnglish").Location)
    End Sub

    <Theory>
    <InlineData("/index.aspx", "^ساعة بغداد \d\d:\d\d (AM|PM) / تاريخ \d\d-\d\d-\d{4}$")>
    <InlineData("/DefaultEn.aspx", "^Baghdad Time \d\d:\d\d (AM|PM) on [A-Z][a-z]+day \d\d - [A-Z][a-z]+ -\d{4}$")>
    Public Sub HomePageShowsClockAndLiveLectures(page As String, clock As String)
        Dim browser As New Browser
        Dim home = browser.GetPage(page)
        Assert.Matches(clock, Browser.Text(home, "IDLblClock"))
        ' Baghdad is UTC+3. The page may have been rendered in the minute before this line runs,
        ' so both minutes are accepted: rendered at 10:59:59 and checked at 11:00:00 gives "10:59
        ' AM" or "11:00 AM".
        Dim baghdad = DateTime.UtcNow.AddHours(3)
        Dim shown = Regex.Match(Browser.Text(home, "IDLblClock"), "\d\d:\d\d (AM|PM)").Value
        Assert.Contains(shown, {baghdad.AddMinutes(-1), baghdad}.Select(Function(time) time.ToString("hh:mm tt", Globalization.CultureInfo.InvariantCulture)))
        Assert.Contains("window.open(&#39;https://meet.example.com/biology&#39;,&#39;_blank&#39;); return false;", home.Body)
        Assert.Contains("French", home.Body)
        Assert.Matches(clock, Browser.Text(browser.Post(page, "__EVENTTARGET", Content & "Timer1"), "IDLblClock"))
        ' Reads the postback target of the live link in grid row ctl03 from the page. Posting it
        ' must answer with a redirect to that row's meeting URL.
        Dim target = Regex.Match(home.Body, "__doPostBack\(&#39;([^&]*\$ctl03\$LinkButtonLiveURL)&#39;").Groups(1).Value
        Assert.Equal("https://meet.example.com/biology", browser.Post(page, "__EVENTTARGET", target).Location)
    End Sub

    <Theory>
    <InlineData("/lectures.aspx")>
    <InlineData("/lecturesEn.aspx")>
    Public Sub RecordedLecturesPlayTheChosenVideo(page As String)
        Dim browser As New Browser
        Dim frame = Function(reply As Reply) Regex.Match(reply.Body, "<iframe[^>]*src=""([^""]*)""", RegexOptions.IgnoreCase).Groups(1).Value
        browser.GetPage(page)
        Assert.Equal("https://www.youtube.com/embed/AAAAAAAAAAA", frame(browser.Post(page, Content & "GridView1$ctl02$ctl00", "Play")))
        Assert.Equal("https://www.youtube.com/embed/BBBBBBBBBBB", frame(browser.Post(page, Content & "GridView1$ctl03$ctl00", "Play")))
        ' The fourth button's row holds a URL that is not a YouTube link, so the frame shows an
        ' error page instead.
        Assert.Equal("data:text/plain,Invalid YouTube URL", frame(browser.Post(page, Content & "GridView1$ctl04$ctl00", "Play")))
        browser.Post(page, Content & "GridView1$ctl02$ctl00", "Play")
        ' Sorting after Play renders the page with no video in the frame.
        Dim sorted = browser.Post(page, "__EVENTTARGET", Content & "GridView1", "__EVENTARGUMENT", "Sort$LectureTitle")
        Assert.Equal("", frame(sorted))
        browser.Post(page, Content & "GridView1$ctl02$ctl00", "Play")
        ' Paging does the same, and page 2 holds French but not Algebra.
        Dim paged = browser.Post(page, "__EVENTTARGET", Content & "GridView1", "__EVENTARGUMENT", "Page$2")
        Assert.Equal("", frame(paged))
        Assert.Contains("French", paged.Body)
        Assert.DoesNotContain("Algebra", paged.Body)
    End Sub
End Class
