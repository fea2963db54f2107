Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>The page's jobs over HTTP against the site as ./start.sh serves it; the sample database is fresh for each test.</summary>
Public Class PageTests
    Implements IClassFixture(Of Site)

    Private Const Page As String = "/Dietary/DietApproval.aspx"
    Private ReadOnly _site As Site
    Private ReadOnly _browser As Session

    ''' <summary>
    ''' The Site fixture is shared by every test in the class. The constructor rebuilds the database
    ''' file the site reads, so each test starts from the sample data. _browser starts without
    ''' signing in.
    ''' </summary>
    Public Sub New(ByVal site As Site)
        _site = site
        Database.CreateFresh(site.DbFile)
        _browser = New Session(site)
    End Sub

    ''' <summary>
    ''' Uses the same text format as the page's date fields.
    ''' </summary>
    Private Shared Function Day(ByVal days As Integer) As String
        Return Date.Today.AddDays(days).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub OpenListsStationsAndThePendingBookingsOfTheLastThreeDays()
        Dim html As String = _browser.Get(Page)
        ' Stations follow the empty All Stations choice, ordered by description.
        Assert.Matches("<option selected=""selected"" value="""">All Stations</option>\s*<option value=""NS1"">Ward A</option>\s*<option value=""NS2"">Ward B</option>", html)
        ' The default range runs from two days ago to today, with the pending view selected.
        Assert.Contains("id=""txtFromdate"" type=""text"" style=""width: 100px"" class=""Mandatory"" value=""" & Day(-2) & """", html)
        Assert.Contains("class=""Mandatory"" value=""" & Day(0) & """", html)
        Assert.Contains("id=""rdnPending"" type=""radio"" name=""radios"" checked=""checked""", html)
        Assert.Equal("Anil Kumar,Beena Thomas,Chandra Das", Session.Patients(html))
        ' The numeric arguments are 5000 advance, 1200 settled, 0 refund and a balance of 3800.
        Assert.Contains("LoadPendList('1','5000','1200','0','3800','P001','Anil Kumar');", html)
        Assert.Contains("SetDatePicker();", html)
        Assert.Contains("advance = parseFloat(advance).toFixed('2')", html)
        Dim header As String = Regex.Match(html, "<tr class=""header"">[\s\S]*?</tr>").Value
        Dim firstRow As String = Regex.Match(html, "<tr class=""RwData"">[\s\S]*?</tr>").Value
        ' Hidden cells are left out, so the visible cells of a row must equal the header columns.
        Assert.Equal(Regex.Matches(firstRow, "<td(?! style=""display: none;"")").Count, Regex.Matches(header, "<th").Count)

        ' An apostrophe in a name and a NULL diet type on booking 3 check how the page outputs
        ' stored data.
        Database.Execute(_site.DbFile, "UPDATE PATIENT SET PTC_PTNAME = 'Anil D''Souza' WHERE PT_NO = 'P001';" &
                         "UPDATE DIET_BOOKING SET DBC_DIETTYPE = NULL WHERE DB_SLNO = 3")
        Dim stored As String = _browser.Get(Page)
        Assert.Contains("LoadPendList('1','5000','1200','0','3800','P001','Anil D\u0027Souza');", stored)
        Assert.Contains("<div id=""square"" class='dispnone'>", stored)
    End Sub

    <Fact>
    Public Sub ShowFiltersByStationDatesAndApproval()
        Dim html As String = _browser.Get(Page)
        ' Each postback starts from the same opening page, so only the named fields differ from
        ' the defaults.
        Assert.Equal("Beena Thomas", Session.Patients(_browser.PostBack(html, "btnShow", "cmbNS", "NS2")))
        Assert.Equal("Farid Khan", Session.Patients(_browser.PostBack(html, "btnShow", "txtFromdate", Day(-3), "txtTodate", Day(-3))))
        Assert.Equal("Deepa Menon", Session.Patients(_browser.PostBack(html, "btnShow", "radios", "Approved")))
    End Sub

    <Fact>
    Public Sub ShowRefusesMissingUnreadableAndReversedDates()
        Dim html As String = _browser.Get(Page)
        Assert.Contains("ShowError('Warning','Enter Fromdate');", _browser.PostBack(html, "btnShow", "txtFromdate", ""))
        Assert.Contains("ShowError('Warning','Enter Todate');", _browser.PostBack(html, "btnShow", "txtTodate", ""))
        Dim invalid As String = _browser.PostBack(html, "btnShow", "txtFromdate", "31/02/2026")
        Assert.Contains("ShowError('Warning','Invalid From Date');", invalid)
        ' After the rejection, the response still carries the default from date.
        Assert.Contains("value=""" & Day(-2) & """", invalid)
        Assert.Contains("ShowError('Warning','Invalid To Date');", _browser.PostBack(html, "btnShow", "txtTodate", "2026-12-01"))
        ' A range from today to yesterday is reversed.
        Assert.Contains("ShowError('Warning','To date should be greater than from date ');",
                        _browser.PostBack(html, "btnShow", "txtFromdate", Day(0), "txtTodate", Day(-1)))
    End Sub

    <Fact>
    Public Sub RowDetailsListTheBookingsItems()
        ' PageMethod calls the LoadPendList page method with JSON. An empty DietGroup leaves out
        ' the group column.
        Dim plain As String = _browser.PageMethod("{""paramData"":{""Dbsno"":""2"",""DietGroup"":"""",""Dietstaus"":""""}}")
        Assert.Contains("Oats", plain)
        ' Booking 2 has a stopped item, which is shown with the stop icon.
        Assert.Contains("stopprocess.png", plain)
        Assert.DoesNotContain("Diet group", plain)
        Dim grouped As String = _browser.PageMethod("{""paramData"":{""Dbsno"":""1"",""DietGroup"":""Y"",""Dietstaus"":""""}}")
        Assert.Contains("Diet group", grouped)
        Assert.Contains("Cardiac", grouped)
        Assert.Contains("triangle-down", grouped)
        Database.Execute(_site.DbFile, "UPDATE DIET_BOOKING_ITEM SET FIC_DESC = 'Tea <with milk>' WHERE DBI_SLNO = 1")
        ' Item text is HTML-encoded into the markup.
        Assert.Contains("Tea &lt;with milk&gt;", _browser.PageMethod("{""paramData"":{""Dbsno"":""1"",""DietGroup"":"""",""Dietstaus"":""""}}"))
        ' An unknown booking gives an empty table, not an error.
        Assert.Contains("No data available in table", _browser.PageMethod("{""paramData"":{""Dbsno"":""999"",""DietGroup"":"""",""Dietstaus"":""""}}"))
    End Sub

    <Fact>
    Public Sub SaveApprovesTheTickedBookings()
        Dim html As String = _browser.Get(Page)
        ' With no box ticked there is nothing to save.
        Assert.Contains("ShowError('Warning','Select any item');", _browser.PostBack(html, "btSave"))
        ' ctl01 is the first repeater row, booking 1 for Anil Kumar, which leaves the pending list
        ' once approved.
        Dim saved As String = _browser.PostBack(html, "btSave", "RptrDietApp$ctl01$chkApprove", "on")
        Assert.Contains("ShowSuccess('Data updated successfully');", saved)
        Assert.Equal("Beena Thomas,Chandra Das", Session.Patients(saved))
    End Sub

    <Fact>
    Public Sub SaveInTheApprovedViewRevokesOnlyWithTheRight()
        ' A separate Session has its own cookies, so the nurse's sign-in does not affect _browser.
        Dim nurse As New Session(_site)
        Dim nurseView As String = nurse.PostBack(nurse.Get("/SignIn.ashx?HoCode=H1&UserCode=U2&UserName=Nurse"), "btnShow", "radios", "Approved")
        ' U2 lacks the ENABLEAPPROVED right, so the approved view shows the ticks and the save
        ' button disabled.
        Assert.Matches("chkApprove""[^>]*disabled=""disabled"" />", nurseView)
        Assert.Matches("onclick=""__doPostBack\(&#39;btSave&#39;,&#39;&#39;\)"" disabled=""disabled""", nurseView)

        Dim html As String = _browser.Get("/SignIn.ashx?HoCode=H1&UserCode=U1&UserName=Dietician")
        Dim approved As String = _browser.PostBack(html, "btnShow", "radios", "Approved")
        Assert.Equal("Deepa Menon", Session.Patients(approved))
        Assert.Matches("chkApprove""[^>]*checked=""checked"" />", approved)
        ' Nothing drops the checkbox field, as unticking does in a browser, and the save then
        ' revokes the approval.
        Dim saved As String = _browser.PostBack(approved, "btSave", "RptrDietApp$ctl01$chkApprove", Nothing)
        Assert.Contains("ShowSuccess('Data updated successfully');", saved)
        Assert.Equal("", Session.Patients(saved))
        ' Once revoked, the booking is back in the default pending view.
        Assert.Contains("Deepa Menon", Session.Patients(_browser.Get(Page)))
    End Sub

    <Fact>
    Public Sub CancelAsksThenCancelsTheBooking()
        Dim html As String = _browser.Get(Page)
        ' An image-button click posts its click coordinates as .x and .y with no event target. The
        ' page then asks for confirmation through CancelRequest.
        Dim asked As String = _browser.PostBack(html, "", "RptrDietApp$ctl01$btnCancel.x", "4", "RptrDietApp$ctl01$btnCancel.y", "4")
        Assert.Contains("CancelRequest('1');", asked)
        ' The confirmation posts back from the asking page, so that page's fields carry the
        ' booking to cancel.
        Dim cancelled As String = _browser.PostBack(asked, "btnForDietCancel")
        Assert.Contains("ShowError('Info','Diet Cancelled successfully');", cancelled)
        Assert.Equal("Beena Thomas,Chandra Das", Session.Patients(cancelled))
    End Sub

    <Fact>
    Public Sub AnErrorIsWrittenToTheLogFile()
        Dim logFile As String = Path.Combine(Path.GetDirectoryName(_site.DbFile), "ErrorLog.txt")
        ' Only the text appended after this length is checked, since the log may already hold
        ' entries.
        Dim before As Integer = If(File.Exists(logFile), File.ReadAllText(logFile).Length, 0)
        ' A paramData without Dbsno makes the page method return an empty d and log the missing
        ' key.
        Assert.Equal("{""d"":""""}", _browser.PageMethod("{""paramData"":{}}"))
        Assert.Contains("Method : LoadPendList , Exception: The given key 'Dbsno' was not present", File.ReadAllText(logFile).Substring(before))
    End Sub
End Class
