Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>The repository's files and a fresh database built from the schema and the sample data.</summary>
Public Module Database
    Public ReadOnly Property RepoRoot As String
        Get
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "start.sh"))
                dir = dir.Parent
            Loop
            Return dir.FullName
        End Get
    End Property

    Public Sub CreateFresh(ByVal dbFile As String)
        File.Delete(dbFile)
        Using con As New SqliteConnection("Data Source=" & dbFile)
            con.Open()
            For Each script As String In {"src/App_Data/schema.sql", "stubs/sample-data.sql"}
                Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(RepoRoot, script)), con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub
End Module
