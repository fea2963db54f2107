Imports System.IO
Imports Cylaza.Mediware.CAS.Domain
Imports Xunit

''' <summary>The rules the page's jobs rest on, through the domain classes against a fresh database.</summary>
Public Class DomainTests
    Private ReadOnly _bll As New DietApprovalBLL()

    ''' <summary>
    ''' xUnit constructs the class for every test, so each test gets its own temp folder and a
    ''' freshly built database. DataDirectory points there too, which is where AddToLogFile writes.
    ''' </summary>
    Public Sub New()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "diet-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
        Database.CreateFresh(Path.Combine(dir, "diet.db"))
    End Sub

    Private Function SlNos(ByVal nsCode As String, ByVal fromDays As Integer, ByVal toDays As Integer, ByVal status As String) As String
        Dim dt As DataTable = _bll.LoadDietApprovalList(nsCode, Date.Today.AddDays(fromDays), Date.Today.AddDays(toDays), "", status)
        ' DataTable column lookup ignores case when the name is unique, so "db_slno" finds
        ' DB_SLNO.
        Return String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("db_slno").ToString()))
    End Function

    <Fact>
    Public Sub ListTakesBothRangeEndsTheStationAndTheApprovalAndNeverCancelled()
        ' From today-2 to today, the pending view gives 1,2,3. Booking 4 is approved, 5 lies at
        ' today-3 and 6 at today+1, as the next two checks show.
        Assert.Equal("1,2,3", SlNos("", -2, 0, ""))
        Assert.Equal("5", SlNos("", -3, -3, ""))
        Assert.Equal("6", SlNos("", 1, 1, ""))
        Assert.Equal("2", SlNos("NS2", -2, 0, ""))
        Assert.Equal("4", SlNos("", -2, 0, "A"))
        Dim first As DataRow = _bll.LoadDietApprovalList("", Date.Today.AddDays(-2), Date.Today, "", "").Rows(0)
        ' 5000 advance minus 1200 settled minus 0 refund gives 3800.
        Assert.Equal(3800D, CDec(first("BALANCE")))
        ' dbd_date must come back as a Date, not as text.
        Assert.IsType(Of Date)(first("dbd_date"))

        Assert.True(_bll.CancelDiet("1", "", ""))
        ' The booking is already cancelled, so the guarded update matches nothing.
        Assert.False(_bll.CancelDiet("1", "", ""))
        Assert.Equal("2,3", SlNos("", -2, 0, ""))
        ' Approving a cancelled booking still succeeds. It stays out of the approved list because
        ' the list skips cancelled rows.
        Assert.True(_bll.SaveDietApproval(New List(Of String) From {"1"}, "Y"))
        Assert.Equal("4", SlNos("", -2, 0, "A"))
    End Sub

    <Fact>
    Public Sub SaveApprovesAndRevokesAllOrNone()
        Assert.True(_bll.SaveDietApproval(New List(Of String) From {"1", "2"}, "Y"))
        ' Booking 4 was already approved before this save.
        Assert.Equal("1,2,4", SlNos("", -2, 0, "A"))
        ' Saving "" sets booking 4 back to pending.
        Assert.True(_bll.SaveDietApproval(New List(Of String) From {"4"}, ""))
        Assert.Equal("3,4", SlNos("", -2, 0, ""))

        ' 999 matches no booking, so the whole call rolls back and booking 3 stays pending.
        Assert.False(_bll.SaveDietApproval(New List(Of String) From {"3", "999"}, "Y"))
        Assert.Equal("3,4", SlNos("", -2, 0, ""))
    End Sub

    <Fact>
    Public Sub RightsBelongToTheUserInHisHospitalForTheModule()
        Dim menu As New MenuBLL()
        Dim rights = Function(hoCode As String, userCode As String, userName As String, moduleCode As String) _
            String.Join(",", menu.GetUserMenuData(hoCode, userCode, userName, moduleCode, "S", "").Rows.Cast(Of DataRow).Select(Function(r) r("CMENU_UNIQUEID").ToString()))
        ' Only the full match returns the right. Each following line changes the user, the module,
        ' the hospital, or all of them.
        Assert.Equal("ENABLEAPPROVED", rights("H1", "U1", "Dietician", "DT"))
        Assert.Equal("", rights("H1", "U2", "Nurse", "DT"))
        Assert.Equal("", rights("H1", "U1", "Dietician", "PH"))
        Assert.Equal("", rights("H2", "U1", "Dietician", "DT"))
        Assert.Equal("", rights(Nothing, Nothing, Nothing, "DT"))
    End Sub

    <Fact>
    Public Sub DatesAreReadOnlyInTheExactFormat()
        Dim gen As New GenFunction()
        Dim value As Date
        ' The day comes first, so this is 5 January.
        Assert.True(gen.ConvertToDate("05/01/2026", value, "dd/MM/yyyy"))
        Assert.Equal(New Date(2026, 1, 5), value)
        Assert.Equal("05/01/2026", gen.GetDateString(value, "dd/MM/yyyy"))
        Assert.False(gen.ConvertToDate("31/02/2026", value, "dd/MM/yyyy"))
        Assert.False(gen.ConvertToDate("2026-01-05", value, "dd/MM/yyyy"))
    End Sub
End Class
