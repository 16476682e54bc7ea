Imports System.IO
Imports System.Net

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of the Doctor Leave page, run over HTTP against the started site. Seeded: Dr. Anita Rao
''' (D001) with no bookings; Dr. Bala Krishnan (D002) with an appointment on the morning of
''' 10/03/2027, a cancelled one that evening and a visit on the afternoon of 11/03/2027.
''' </summary>
Public Class DoctorLeaveTests
    Implements IDisposable

    ''' <summary>
    ''' One signed-in client for each test. Its cookie container carries the session from post to
    ''' post.
    ''' </summary>
    Private ReadOnly _site As New Site

    Public Sub New()
        ' Each test starts with no leave and CheckAppointment set to N. SetCheckAppointment
        ' returns at once when the value is unchanged. Otherwise it restarts the site and ends
        ' sessions, which is why it runs before SignIn.
        Site.Sql("DELETE FROM doctor_leave")
        Site.SetCheckAppointment("N")
        _site.SignIn()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Puts N back for the next test, including after a test that switched to Y.
        Site.SetCheckAppointment("N")
    End Sub

    <Fact>
    Public Sub SignInOpensThePageAndNoSessionGoesToSignIn()
        ' A new Site has no session cookie. CheckSession answers 302 to /Login.aspx, and because
        ' the client does not follow redirects, the test sees the redirect itself.
        Dim anonymous As HttpResponseMessage = New Site().Get(Site.PagePath)
        Assert.Equal(HttpStatusCode.Found, anonymous.StatusCode)
        Assert.Equal("/Login.aspx", anonymous.Headers.Location.OriginalString)

        ' A signed-in GET renders the form with its view state, starts the date pickers, shows the
        ' "Day From" placeholder and keeps Save disabled until sessions are shown.
        Assert.Contains("id=""__VIEWSTATE""", _site.Html)
        Assert.Contains("dtpicker();", _site.Scripts())
        Assert.Equal("Day From", _site.Text("txtDay"))
        Assert.Contains("disabled=", _site.Input("btnSave"))
    End Sub

    <Fact>
    Public Sub DoctorSearchOffersTheHospitalsActiveDoctorsWhoseNamesHoldTheText()
        ' The term "a" is in both seeded names. RetrieveAsDt orders by doc_name, so Anita Rao
        ' comes before Bala Krishnan.
        Dim answer As String = _site.Get("OP/DoctorSearch.ashx?term=a").Content.ReadAsStringAsync().Result

        Assert.Equal("[{""label"":""Anita Rao"",""value"":""D001""},{""label"":""Bala Krishnan"",""value"":""D002""}]", answer)
    End Sub

    <Fact>
    Public Sub ShowSessionListsEverySessionOfEachDayTicked()
        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "11/03/2027")

        ' Two days with three sessions each give six rows, every one of them ticked.
        Assert.Equal({"10/03/2027 Morning ticked", "10/03/2027 Afternoon ticked", "10/03/2027 Evening ticked",
                      "11/03/2027 Morning ticked", "11/03/2027 Afternoon ticked", "11/03/2027 Evening ticked"}, _site.Grid())
        Assert.Equal("Wednesday", _site.Text("txtDay"))
        Assert.Equal("Thursday", _site.Text("txtToDay"))
        ' Showing sessions enables Save, and a valid request raises no message.
        Assert.DoesNotContain("disabled=", _site.Input("btnSave"))
        Assert.Empty(_site.Messages())
    End Sub

    ''' <summary>
    ''' Each row is one bad input with the single warning it should raise. A code with no name still
    ''' asks for a doctor. 31/02/2027 is not a real date. 2027-03-11 is not in dd/MM/yyyy form. A
    ''' from date of the 12th after a to date of the 11th is refused.
    ''' </summary>
    <Theory>
    <InlineData("", "", "10/03/2027", "11/03/2027", "Please select doctor")>
    <InlineData("", "D001", "10/03/2027", "11/03/2027", "Please select doctor")>
    <InlineData("Anita Rao", "D001", "", "11/03/2027", "Please select from date")>
    <InlineData("Anita Rao", "D001", "10/03/2027", "", "Please select to date")>
    <InlineData("Anita Rao", "D001", "31/02/2027", "11/03/2027", "Invalid from date")>
    <InlineData("Anita Rao", "D001", "10/03/2027", "2027-03-11", "Invalid to date")>
    <InlineData("Anita Rao", "D001", "12/03/2027", "11/03/2027", "To date should be greater than from date")>
    Public Sub ShowSessionWarnings(doctor As String, code As String, dateFrom As String, dateTo As String, warning As String)
        _site.ShowSession(doctor, code, dateFrom, dateTo)

        Assert.Equal({"Warning: " & warning}, _site.Messages())
        ' A refused request shows no grid.
        Assert.Empty(_site.Grid())
    End Sub

    <Fact>
    Public Sub ShowSessionListsEarlierLeaveByDate()
        ' Seeds two sessions on the 11th, one on the 9th whose remarks hold a comma, a quote and
        ' "<" to check encoding, one on the 13th outside the range, and one for D002.
        Site.Sql("INSERT INTO doctor_leave VALUES ('D001', 'S3', 'H01', '2027-03-11', 'Seminar', 'clerk'), ('D001', 'S1', 'H01', '2027-03-11', 'Seminar', 'clerk'), " &
                 "('D001', 'S2', 'H01', '2027-03-09', 'Flu, won''t be in <3 days', 'clerk'), ('D001', 'S1', 'H01', '2027-03-13', 'Later', 'clerk'), ('D002', 'S1', 'H01', '2027-03-11', 'Other doctor', 'clerk')")

        _site.ShowSession("Anita Rao", "D001", "09/03/2027", "12/03/2027")

        ' Each date is followed by its rows, numbered from 1 within that date. The 13th and D002's
        ' row are not listed, and the remarks read back as they were stored.
        Assert.Equal({"09/03/2027", "1 09/03/2027 Afternoon Flu, won't be in <3 days", "11/03/2027", "1 11/03/2027 Evening Seminar", "2 11/03/2027 Morning Seminar"}, _site.EarlierLeave())
        ' Four days times three sessions gives 12 rows, whatever leave already exists.
        Assert.Equal(12, _site.Grid().Count)

        ' A range with no leave empties the list, and a refused save leaves it empty.
        _site.ShowSession("Bala Krishnan", "D002", "03/02/2027", "03/02/2027")
        Assert.Empty(_site.EarlierLeave())
        _site.Save("")
        Assert.Equal({"Warning: Please enter remarks"}, _site.Messages())
        Assert.Empty(_site.EarlierLeave())
    End Sub

    <Fact>
    Public Sub SaveCreatesLeaveThenFindsItAlreadyThenRemovesAnUntickedSession()
        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "11/03/2027")
        _site.Save("Conference")
        ' All six sessions are stored with the remarks. A successful save also clears the dates
        ' and the grid.
        Assert.Equal({"Info: Data saved successfully"}, _site.Messages())
        Assert.Equal({"10/03/2027 S1 Conference", "10/03/2027 S2 Conference", "10/03/2027 S3 Conference",
                      "11/03/2027 S1 Conference", "11/03/2027 S2 Conference", "11/03/2027 S3 Conference"}, Site.Leave("D001"))
        Assert.Equal("", _site.Form()("txtDateFrom"))
        Assert.Empty(_site.Grid())

        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "11/03/2027")
        _site.Save("Again")
        ' Saving the same sessions again is refused.
        Assert.Equal({"Warning: Doctor already leave"}, _site.Messages())

        ' Dropping a checkbox field posts that row unticked. Rows start at ctl02, so ctl03 is the
        ' second row, the Afternoon (S2) of the 10th. That row is deleted and the other five take
        ' the new remarks.
        _site.Save("Changed", "grdSession$ctl03$chkSalect", Nothing)
        Assert.Equal({"Info: Data saved successfully"}, _site.Messages())
        Assert.Equal({"10/03/2027 S1 Changed", "10/03/2027 S3 Changed", "11/03/2027 S1 Changed", "11/03/2027 S2 Changed", "11/03/2027 S3 Changed"}, Site.Leave("D001"))
    End Sub

    <Fact>
    Public Sub SaveWarnings()
        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "10/03/2027")

        _site.Save("")
        Assert.Equal({"Warning: Please enter remarks"}, _site.Messages())
        ' The header row renders no chkSalect input.
        Assert.DoesNotContain("chkSalect", Regex.Match(_site.Html, "<thead>.*?</thead>", RegexOptions.Singleline).Value)
        Assert.Contains("Pagination();", _site.Scripts())
        ' Unticking all three rows, ctl02 to ctl04, leaves nothing to save.
        _site.Save("Conference", "grdSession$ctl02$chkSalect", Nothing, "grdSession$ctl03$chkSalect", Nothing, "grdSession$ctl04$chkSalect", Nothing)
        Assert.Equal({"Warning: Please select any consulting session"}, _site.Messages())
        ' An emptied doctor name is refused even though the code is still posted.
        _site.Save("Conference", "txtDocname", "")
        Assert.Equal({"Warning: Please select a doctor"}, _site.Messages())
        Assert.Empty(Site.Leave("D001"))
    End Sub

    <Fact>
    Public Sub BookingsBlockTheSaveUnlessCheckAppointmentAsksToConfirm()
        ' An appointment and a visit each block the save. The message names the doctor, the count,
        ' the day and the session.
        _site.ShowSession("Bala Krishnan", "D002", "10/03/2027", "10/03/2027")
        _site.Save("Conference")
        Assert.Equal({"Warning: Dr.<b>Bala Krishnan</b> already have 1 appointments on 10/03/2027 in the Morning  session"}, _site.Messages())
        _site.ShowSession("Bala Krishnan", "D002", "11/03/2027", "11/03/2027")
        _site.Save("Conference")
        Assert.Equal({"Warning: Dr.<b>Bala Krishnan</b> already have 1 visits on 11/03/2027 in the Afternoon  session"}, _site.Messages())
        _site.ShowSession("Bala Krishnan", "D002", "10/03/2027", "10/03/2027")
        ' Leaving out the Morning avoids the only live booking on the 10th. The evening booking is
        ' cancelled and does not block, so S2 and S3 are saved.
        _site.Save("Cancelled only", "grdSession$ctl02$chkSalect", Nothing)
        Assert.Equal({"Info: Data saved successfully"}, _site.Messages())
        Assert.Equal({"10/03/2027 S2 Cancelled only", "10/03/2027 S3 Cancelled only"}, Site.Leave("D002"))

        ' Switching to Y restarts the site and ends _site's session, so a new client signs in.
        Site.Sql("DELETE FROM doctor_leave")
        Site.SetCheckAppointment("Y")
        Dim clerk As New Site
        clerk.SignIn()
        clerk.ShowSession("Bala Krishnan", "D002", "10/03/2027", "10/03/2027")
        clerk.Save("Conference")
        ' With Y, the answer runs the confirmation script instead of a message, and nothing is
        ' stored yet.
        Assert.Contains("ShowConfirmMessage();", clerk.Scripts())
        Assert.Empty(clerk.Messages())
        Assert.Empty(Site.Leave("D002"))
        ' Posting hdnShowMessage as Y, as the confirmed dialog does in BrowserTests, saves all
        ' three sessions despite the booking.
        clerk.Save("Conference", "hdnShowMessage", "Y")
        Assert.Equal({"Info: Data saved successfully"}, clerk.Messages())
        Assert.Equal({"10/03/2027 S1 Conference", "10/03/2027 S2 Conference", "10/03/2027 S3 Conference"}, Site.Leave("D002"))
    End Sub

    <Fact>
    Public Sub EditLoadsASavedDayAndSavesItsChanges()
        ' The 10th holds S1 and S3 with "Sick"; the 11th holds S2.
        Site.Sql("INSERT INTO doctor_leave VALUES ('D001', 'S1', 'H01', '2027-03-10', 'Sick', 'clerk'), ('D001', 'S3', 'H01', '2027-03-10', 'Sick', 'clerk'), ('D001', 'S2', 'H01', '2027-03-11', 'Other day', 'clerk')")
        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "11/03/2027")

        ' An image button click arrives as its .x and .y coordinates. This one opens the 10th, the
        ' earliest listed date.
        _site.Post("RptPreviousLeaves$ctl01$btnEdit.x", "5", "RptPreviousLeaves$ctl01$btnEdit.y", "5")
        ' Only the saved sessions come back ticked. The remarks are loaded, and the doctor and
        ' date fields are locked.
        Assert.Equal({"10/03/2027 Morning ticked", "10/03/2027 Afternoon", "10/03/2027 Evening ticked"}, _site.Grid())
        Assert.Equal("Sick", _site.Form()("txtRemarks"))
        Assert.Equal("Wednesday", _site.Text("txtDay"))
        Assert.Contains("disabled=", _site.Input("txtDateFrom"))
        Assert.Contains("disabled=", _site.Input("txtDateTo"))
        Assert.Contains("disabled=", _site.Input("txtDocname"))

        ' Unticks the Morning and ticks the Afternoon. S1 is removed, S2 is added, S3 takes the
        ' new remarks, and the 11th is left as it was.
        _site.Save("Sick leave", "grdSession$ctl02$chkSalect", Nothing, "grdSession$ctl03$chkSalect", "on")
        Assert.Equal({"Info: Data saved successfully"}, _site.Messages())
        Assert.Equal({"10/03/2027 S2 Sick leave", "10/03/2027 S3 Sick leave", "11/03/2027 S2 Other day"}, Site.Leave("D001"))
    End Sub

    <Fact>
    Public Sub ClearPutsTheFormBack()
        _site.ShowSession("Anita Rao", "D001", "10/03/2027", "10/03/2027")
        _site.Post("txtRemarks", "Conference", "btnClear", "Clear [Alt+C]")

        Dim fields As Dictionary(Of String, String) = _site.Form()
        ' Clear empties every field, including the hidden day names and hdnShowMessage.
        Assert.All({"txtDocname", "txtDateFrom", "txtDateTo", "txtRemarks", "dayFrom", "dayTo", "hdnShowMessage"}, Sub(name) Assert.Equal("", fields(name)))
        Assert.Equal("Day From", _site.Text("txtDay"))
        Assert.Equal("Day To", _site.Text("txtToDay"))
        Assert.Empty(_site.Grid())
        Assert.Contains("disabled=", _site.Input("btnSave"))
    End Sub

    <Fact>
    Public Sub AFailingSaveIsLoggedWarnedAndSavesNothing()
        Dim log As String = Path.Combine(Site.Root, "src", "App_Data", "ErrorLog.txt")
        ' Remembers the log's length so that only entries written by this test are read.
        Dim logged As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        ' The constraint makes the S3 insert fail after S1 and S2 have already run inside the
        ' transaction.
        Site.Sql("ALTER TABLE doctor_leave ADD CONSTRAINT no_evening CHECK (cs_code <> 'S3')")
        Try
            _site.ShowSession("Anita Rao", "D001", "10/03/2027", "10/03/2027")
            _site.Save("Conference")
        Finally
            Site.Sql("ALTER TABLE doctor_leave DROP CONSTRAINT no_evening")
        End Try

        Assert.Equal({"Warning: Something wrong happens on save"}, _site.Messages())
        ' The rollback leaves no leave at all, not even S1 and S2.
        Assert.Empty(Site.Leave("D001"))
        ' FileShare.ReadWrite lets the test read the log while the site may still hold it open.
        Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            reader.BaseStream.Seek(logged, SeekOrigin.Begin)
            Assert.Contains("Method : btnSave_ServerClick", reader.ReadToEnd())
        End Using
    End Sub

End Class
