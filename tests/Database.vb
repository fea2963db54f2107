Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>The repository's files and a fresh database built from the schema and the sample data.</summary>
Public Module Database
    Public ReadOnly Property RepoRoot As String
        Get
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Climbs from the test binaries' folder to the first ancestor that holds start.sh and
            ' treats it as the repository root.
            Do Until File.Exists(Path.Combine(dir.FullName, "start.sh"))
                dir = dir.Parent
            Loop
            Return dir.FullName
        End Get
    End Property

    Public Sub CreateFresh(ByVal dbFile As String)
        ' File.Delete ignores a missing file, so this also works on a first run.
        File.Delete(dbFile)
        ' The schema must run before the sample data that fills its tables.
        For Each script As String In {"src/App_Data/schema.sql", "stubs/sample-data.sql"}
            Execute(dbFile, File.ReadAllText(Path.Combine(RepoRoot, script)))
        Next
    End Sub

    Public Sub Execute(ByVal dbFile As String, ByVal sql As String)
        ' Opening a file that does not exist creates it, and one command runs the whole
        ' multi-statement script.
        Using con As New SqliteConnection("Data Source=" & dbFile), cmd As New SqliteCommand(sql, con)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
