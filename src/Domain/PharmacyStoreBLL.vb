Namespace Cylaza.Mediware.CAS.Domain
    Public Class PharmacyStoreBLL
        ''' <summary>The hospital's settings row: HON_INVENTORYDECIMAL, HON_DECIMAL.</summary>
        Public Function GetInventorySettingsForHospital() As DataTable
            ' No filter is applied, so the table holds one row for each HOSPITAL row.
            Return GetDataTable("SELECT HON_INVENTORYDECIMAL, HON_DECIMAL FROM HOSPITAL")
        End Function
    End Class
End Namespace
