Imports System.Configuration
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The site's SQLite database, connection string "DietDB" in Web.config.</summary>
    Friend Module SqliteData
        Function OpenConnection() As SqliteConnection
            ' Returns the connection already open. The caller owns it and must dispose it.
            Dim con As New SqliteConnection(ConfigurationManager.ConnectionStrings("DietDB").ConnectionString)
            con.Open()
            Return con
        End Function

        Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As SqliteParameter) As DataTable
            Dim dt As New DataTable
            Using con As SqliteConnection = OpenConnection(), cmd As New SqliteCommand(sql, con)
                cmd.Parameters.AddRange(parameters)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    ' Load reads every row before the reader and connection close, so the table
                    ' stays usable afterwards.
                    dt.Load(reader)
                End Using
            End Using
            Return dt
        End Function

        Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray parameters() As SqliteParameter) As Integer
            Using con As SqliteConnection = OpenConnection(), cmd As New SqliteCommand(sql, con)
                cmd.Parameters.AddRange(parameters)
                ' Returns the number of rows changed. Each call uses its own connection, with no
                ' transaction shared across calls.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Module
End Namespace
