Imports System.IO
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

''' <summary>
''' A clerk's whole round in headless Chromium against the started site: sign in, pick the doctor
''' and the dates, show the sessions, untick and tick them all, save without remarks, then with them, and confirm the
''' booking warning.
''' </summary>
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so each test gets its
    ''' own browser.
    ''' </summary>
    Private ReadOnly _driver As ChromeDriver
    Private ReadOnly _wait As WebDriverWait

    Public Sub New()
        ' Clears all leave so that the six rows counted at the end come from this run only.
        Site.Sql("DELETE FROM doctor_leave")
        ' With Y, bookings lead to a confirmation instead of a refusal. Changing the setting
        ' restarts the site and ends every session, so it has to happen before signing in.
        Site.SetCheckAppointment("Y")
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        ' A fresh temporary profile directory keeps state from earlier runs out of the browser.
        options.AddArguments("--headless=new", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking",
                             "--disable-component-update", "--disable-sync", "--user-data-dir=" & Directory.CreateTempSubdirectory().FullName)
        _driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        ' Each Find waits at most 20 seconds.
        _wait = New WebDriverWait(_driver, TimeSpan.FromSeconds(20))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _driver.Quit()
        Site.SetCheckAppointment("N")
    End Sub

    Private Function Find(css As String) As IWebElement
        ' Until keeps retrying while the lambda returns Nothing. FirstOrDefault returns Nothing
        ' until a matching element is displayed, so Find waits for visibility, not just presence,
        ' and times out after 20 seconds.
        Return _wait.Until(Function(d) d.FindElements(By.CssSelector(css)).FirstOrDefault(Function(e) e.Displayed))
    End Function

    Private Sub PickDate(box As String, day As Integer)
        Find(box).Click()
        Dim target As New Date(2027, 3, 1)
        ' Steps the datepicker one month at a time until it shows March 2027: forward while today
        ' is before 1 March 2027, backward otherwise. From January 2027 this takes two Next
        ' clicks.
        Do Until Find(".ui-datepicker-title").Text = "March 2027"
            Find(If(Date.Today < target, ".ui-datepicker-next", ".ui-datepicker-prev")).Click()
        Loop
        ' Clicks the calendar link whose text is the day, for example "10".
        _driver.FindElement(By.XPath("//table[contains(@class,'ui-datepicker-calendar')]//a[text()='" & day & "']")).Click()
    End Sub

    <Fact>
    Public Sub AClerkSavesLeaveAndConfirmsTheBookingWarning()
        ' There is no session yet, so the page redirects to the sign-in form, whose fields the
        ' next lines fill.
        _driver.Navigate().GoToUrl(Site.BaseUrl & Site.PagePath)
        Find("#UserCode").SendKeys("clerk")
        Find("#HoCode").SendKeys("H01")
        Find("#btnSignIn").Click()

        ' Typing fires the autocomplete. Only Bala Krishnan's name contains "krish", so the first
        ' menu item is his.
        Find("#txtDocname").SendKeys("krish")
        Find(".ui-menu-item").Click()
        Assert.Equal("Bala Krishnan", Find("#txtDocname").GetDomProperty("value"))
        ' hidDocCode is hidden, so it is read with FindElement; Find would wait for it to be
        ' displayed.
        Assert.Equal("D002", _driver.FindElement(By.Id("hidDocCode")).GetDomProperty("value"))
        PickDate("#txtDateFrom", 10)
        PickDate("#txtDateTo", 11)
        ' 10 March 2027 is a Wednesday and 11 March 2027 a Thursday.
        Assert.Equal("Wednesday", Find("#txtDay").Text)
        Assert.Equal("Thursday", Find("#txtToDay").Text)

        Find("#btnCreateSession").Click()
        ' Two days times three sessions gives six row checkboxes.
        _wait.Until(Function(d) d.FindElements(By.CssSelector(".chkSubGrid")).Count = 6)
        ' The header checkbox toggles every row box: the first click clears them all, the second
        ' ticks them all again.
        Find(".chkMainGrid").Click()
        Assert.All(_driver.FindElements(By.CssSelector(".chkSubGrid")), Sub(box) Assert.False(box.Selected))
        Find(".chkMainGrid").Click()
        Assert.All(_driver.FindElements(By.CssSelector(".chkSubGrid")), Sub(box) Assert.True(box.Selected))
        Find("#btnSave").Click()
        ' Saving with empty remarks opens a warning dialog, which its button then closes.
        Assert.Contains("Please enter remarks", Find(".ui-dialog-content").Text)
        Find(".ui-dialog-buttonpane button").Click()
        Find("#txtRemarks").SendKeys("Conference")
        ' The save button may still be disabled after the dialog closes, so the test waits for it
        ' before clicking.
        _wait.Until(Function(d) d.FindElement(By.Id("btnSave")).Enabled)
        Find("#btnSave").Click()

        ' D002 has bookings on both days, so the confirmation appears and nothing is written until
        ' the clerk agrees.
        Assert.Contains("bookings", Find("#divconfirmation").Text)
        Assert.Empty(Site.Leave("D002"))
        Find(".ui-dialog-buttonpane button").Click()
        ' The confirm button saves, and the success dialog appears only after all six rows are
        ' stored.
        _wait.Until(Function(d) d.FindElements(By.CssSelector(".ui-dialog-content")).Any(Function(e) e.Displayed AndAlso e.Text.Contains("Data saved successfully")))
        Assert.Equal(6, Site.Leave("D002").Count)
    End Sub

End Class
