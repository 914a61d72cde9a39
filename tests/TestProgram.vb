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

    Public Sub Toolbar(ByVal Main As frmMain, ByVal Button As ToolBarButton)
        Main.tbrMain_ButtonClick(Main.tbrMain, New ToolBarButtonClickEventArgs(Button))
    End Sub

    ''' <summary>Postings, Insert, the details, Update.</summary>
    Public Sub Post(ByVal Main As frmMain, ByVal Title As String, ByVal Artist As String, ByVal Category As String, ByVal Rating As String, ByVal Type As String, ByVal PlayTime As String, ByVal Released As String)
        Toolbar(Main, Main.tbbPost)
        Main.btnInput_Insert.PerformClick()
        Main.txtDetails_Title.Text = Title
        Main.txtDetails_Artist.Text = Artist
        Main.txtDetails_Producer.Text = "Producer of " & Title
        Main.txtDetails_Album.Text = "Album of " & Title
        Main.cboDetails_Category.SelectedItem = Category
        Main.cboDetails_Rate.SelectedItem = Rating
        Main.cboDetails_Type.SelectedItem = Type
        Main.txtDetails_TrackNo.Text = "3"
        Main.txtDetails_PlayTime.Text = PlayTime
        Main.txtDetails_Released.Text = Released
        Main.txtDetails_Studio.Text = "Abbey"
        Main.txtDetails_Lyrics.Text = "Lyricist"
        Main.txtDetails_Music.Text = "Composer"
        Main.txtDetails_Search.Text = "key"
        Main.txtDetails_Remarks.Text = "fine"
        Main.btnInput_Update.PerformClick()
    End Sub
End Module

''' <summary>A test that starts the program in a new empty folder, and closes it after.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Main As frmMain = Start()

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Main.Close()
    End Sub
End Class
