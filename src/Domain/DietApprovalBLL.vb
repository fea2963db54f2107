Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain
    Public Class DietApprovalBLL
        ''' <summary>
        ''' Stations come back sorted by their description (NSC_DESC), so a list bound to this table
        ''' shows them alphabetically.
        ''' </summary>
        Public Function LoadNurStation(ByVal hoCode As String) As DataTable
            Return GetDataTable("SELECT NS_CODE, NSC_DESC FROM NURSING_STATION ORDER BY NSC_DESC")
        End Function

        ''' <summary>Bookings dated fromDate..toDate (both inclusive), of nsCode unless it is empty,
        ''' approved when status is "A", else pending; cancelled ones never.</summary>
        Public Function LoadDietApprovalList(ByVal nsCode As String, ByVal fromDate As Date, ByVal toDate As Date,
                                             ByVal hoCode As String, ByVal status As String) As DataTable
            ' date() compares only the calendar day, so a booking stamped late on toDate still
            ' falls inside the range. An empty or null nsCode takes every station. A null status
            ' counts as "" and so selects the pending view. The last condition compares two truth
            ' values: status "A" keeps rows whose DBC_APPROVAL is 'Y', and any other status keeps
            ' the rest. BALANCE is worked out per row; for example, advance 5000, settled 1200 and
            ' refund 0 give 3800.
            Return GetDataTable(
                "SELECT b.DB_SLNO, a.PT_NO, b.IP_NO, p.PTC_PTNAME, b.DBD_DATE, b.BDC_NO, b.DBC_DIETTYPE, " &
                "b.DBN_TOTALCALORY, b.DBC_REMARKS, b.DBC_APPROVAL, a.ADVANCE, a.SETTLED, a.REFUND, " &
                "a.ADVANCE - a.SETTLED - a.REFUND AS BALANCE " &
                "FROM DIET_BOOKING b JOIN IP_ADMISSION a ON a.IP_NO = b.IP_NO JOIN PATIENT p ON p.PT_NO = a.PT_NO " &
                "WHERE date(b.DBD_DATE) BETWEEN date(@fromDate) AND date(@toDate) " &
                "AND (IFNULL(@nsCode, '') = '' OR b.NS_CODE = @nsCode) " &
                "AND b.DBC_CANCEL <> 'Y' AND (b.DBC_APPROVAL = 'Y') = (@status = 'A') " &
                "ORDER BY b.DBD_DATE, b.DB_SLNO",
                New SqliteParameter("@fromDate", fromDate), New SqliteParameter("@toDate", toDate),
                New SqliteParameter("@nsCode", nsCode), New SqliteParameter("@status", If(status, "")))
        End Function

        ''' <summary>
        ''' Returns the items without the group column, ordered by DBI_SLNO only.
        ''' </summary>
        Public Function LoadDietDetails(ByVal dbSlNo As String, ByVal status As String) As DataTable
            Return LoadItems("", dbSlNo)
        End Function

        ''' <summary>The booking's items with their diet group (DGC_DESC).</summary>
        Public Function LoadDietDetl(ByVal dbSlNo As String, ByVal status As String) As DataTable
            Return LoadItems("DGC_DESC, ", dbSlNo)
        End Function

        ''' <summary>
        ''' groupColumn is pasted into both the column list and ORDER BY, so it must be empty or a
        ''' column name followed by ", ". With "DGC_DESC, " the items are sorted by group and then
        ''' by DBI_SLNO. Both callers pass a constant.
        ''' </summary>
        Private Function LoadItems(ByVal groupColumn As String, ByVal dbSlNo As String) As DataTable
            Return GetDataTable(
                "SELECT " & groupColumn & "CSC_DESC, DTC_DESC, FIC_DESC, EXTRA_ITEM, DBC_STOP, DCN_QTY, DT_CODE " &
                "FROM DIET_BOOKING_ITEM WHERE DB_SLNO = @dbSlNo ORDER BY " & groupColumn & "DBI_SLNO",
                New SqliteParameter("@dbSlNo", dbSlNo))
        End Function

        ''' <summary>Sets the approval of every listed booking to status ("Y" approved, "" pending): all or none.</summary>
        Public Function SaveDietApproval(ByVal dbSlNoList As List(Of String), ByVal status As String) As Boolean
            ' One connection and one transaction cover the whole list, and disposing them closes
            ' both.
            Using con As SqliteConnection = OpenConnection(), tran As SqliteTransaction = con.BeginTransaction()
                For Each dbSlNo As String In dbSlNoList
                    Using cmd As New SqliteCommand("UPDATE DIET_BOOKING SET DBC_APPROVAL = @status WHERE DB_SLNO = @dbSlNo", con, tran)
                        cmd.Parameters.AddWithValue("@status", status)
                        cmd.Parameters.AddWithValue("@dbSlNo", dbSlNo)
                        ' A serial that matches no row rolls back every update already made in
                        ' this call, so the list is saved entirely or not at all. For example,
                        ' {"3","999"} leaves booking 3 unchanged.
                        If cmd.ExecuteNonQuery() = 0 Then
                            tran.Rollback()
                            Return False
                        End If
                    End Using
                Next
                ' Reached only when every serial matched a row. An empty list commits nothing and
                ' still returns True.
                tran.Commit()
                Return True
            End Using
        End Function

        Public Function CancelDiet(ByVal dbSlNo As String, ByVal reason As String, ByVal userCode As String) As Boolean
            ' The DBC_CANCEL guard makes a second cancel of the same booking match no row, so it
            ' returns False. The update does not touch DBC_APPROVAL.
            Return ExecuteNonQuery("UPDATE DIET_BOOKING SET DBC_CANCEL = 'Y' WHERE DB_SLNO = @dbSlNo AND DBC_CANCEL <> 'Y'",
                                   New SqliteParameter("@dbSlNo", dbSlNo)) > 0
        End Function
    End Class
End Namespace
