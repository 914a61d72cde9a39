Imports Mono.Data.Sqlite

' The program's forms and modules are shared by the whole process: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the program as the README does, in a new empty folder, and reads what it stored.</summary>
Public Module TestProgram
    Public Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "dalleno-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Starts the program in Folder (a new empty one by default). The program's modules keep their
    ''' state for the whole process, so they are first set back to what a new process has.
    ''' </summary>
    Public Function Start(Optional ByVal Folder As String = Nothing) As frmMain
        Environment.CurrentDirectory = If(Folder, NewFolder())
        dsMusic = New DataSet("Music")
        dtRecords = dsMusic.Tables.Add("tRecords")
        gvDatabaseName = "data.sdf"
        gvDemoVersion = False
        gvDemoTimeLeft = 0
        gvInputMode = Nothing
        gvRecordId = 0
        Dialogs.Reset()
        Dim Main As New frmMain
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>Runs a query on the program's current database.</summary>
    Public Function Query(ByVal Sql As String) As DataTable
        Dim Table As New DataTable
        Using Connection As New SqliteConnection("Data Source=" & gvCurrentDatabase)
            Using Adapter As New SqliteDataAdapter(Sql, Connection)
                Adapter.Fill(Table)
            End Using
        End Using
        Return Table
    End Function
End Module
