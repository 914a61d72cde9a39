''' <summary>
''' Checks the Database Options dialog: the current file, its size and record count, and its
''' Compact, Purge, Path and Default buttons. Each test posts records through the main form, opens
''' the dialog from the System menu, clicks a button, and then reads the message Dialogs recorded,
''' the dialog's labels and the tables through Query. Replies to confirmations and to the file
''' dialog are queued with Dialogs.Answer before the click, because they are handed out in order.
''' </summary>
Public Class DatabaseOptionsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Read when the test object is made; data.sdf sits here, and the program is restarted from
    ''' here.
    ''' </summary>
    Private ReadOnly Folder As String = Environment.CurrentDirectory

    ''' <summary>System, Database Options.</summary>
    Private Function OpenOptions() As frmDB
        Main.mitDatabase.PerformClick()
        ' The dialog stays open after the click, so it is found among the open forms, and Last
        ' takes the newest frmDB.
        Return Application.OpenForms.OfType(Of frmDB)().Last()
    End Function

    Private Function RecordCount() As Integer
        Return Query("Select * from tRecords").Rows.Count
    End Function

    <Fact>
    Public Sub TheDialogShowsTheDatabaseItsSizeAndCount()
        Post(Main, "Song", "Singer", "Rock", "Good", "CD", "3", "1999")
        Dim Options As frmDB = OpenOptions()
        Assert.Equal(gvCurrentDatabase, Options.txtDb_Current.Text)
        ' The size is the length in kilobytes rounded by CInt, which rounds halves to even: 90,624
        ' bytes is 88.5K, shown as 88K.
        Assert.Equal(CInt(New FileInfo(gvCurrentDatabase).Length / 1024) & "K", Options.lblDB_Size.Text)
        Assert.Equal("1", Options.lblDB_Records.Text)
        Options.Close()
    End Sub

    <Fact>
    Public Sub CompactKeepsTheRecordsAndABackup()
        Post(Main, "Song", "Singer", "Rock", "Good", "CD", "3", "1999")
        Post(Main, "Other", "Singer", "Rock", "Good", "CD", "3", "1999")
        Query("Delete from tRecords Where iTitle = 'Other'")
        Dim Before As Long = New FileInfo(gvCurrentDatabase).Length
        Dim Options As frmDB = OpenOptions()
        Options.btnDB_Compact.PerformClick()
        Assert.Equal("Database backed up and compacted successfully!", Dialogs.Last)
        Assert.Equal(1, RecordCount())
        ' The check is less than or equal, as compacting need not shrink the file.
        Assert.True(New FileInfo(gvCurrentDatabase).Length <= Before)
        ' gvCurrentFolder is joined without a separator, so it ends with one; the backup is the
        ' database's name with bk_ in front.
        Assert.True(File.Exists(gvCurrentFolder & "bk_" & gvDatabaseName))
        Assert.False(File.Exists(gvCurrentDatabase & ".tmp"))
        Options.Close()
    End Sub

    <Fact>
    Public Sub PurgeLeavesAnEmptyDatabaseWithOrWithoutSamples()
        Post(Main, "Song", "Singer", "Rock", "Good", "CD", "3", "1999")
        Dim Options As frmDB = OpenOptions()
        ' With the box ticked, the purge fills the lookups again from the samples, as the tRate
        ' count shows; with it unticked, each lookup keeps just <NA>.
        Options.cbxDB_Purge.Checked = True
        Dialogs.Answer(MsgBoxResult.Yes)
        Options.btnDb_Purge.PerformClick()
        Assert.Equal("Database has been purged.", Dialogs.Last)
        Assert.Equal(0, RecordCount())
        Assert.Equal("0", Options.lblDB_Records.Text)
        Assert.Equal(gvRateSamples.Length, Query("Select * from tRate").Rows.Count)
        Options.cbxDB_Purge.Checked = False
        Dialogs.Answer(MsgBoxResult.Yes)
        Options.btnDb_Purge.PerformClick()
        For Each Table As String In New String() {"tCategory", "tRate", "tType"}
            Assert.Equal("<NA>", Query("Select iDescription from " & Table).Rows.Cast(Of DataRow)().Single()(0))
        Next
        ' No answer is queued here, so the confirmation gets Dialogs' default reply, and tType
        ' still holds only its one row.
        Options.btnDb_Purge.PerformClick()
        Assert.Equal(1, Query("Select * from tType").Rows.Count)
        Options.Close()
    End Sub

    <Fact>
    Public Sub PathMovesTheDatabaseForGoodAndDefaultBringsItBack()
        Post(Main, "Song", "Singer", "Rock", "Good", "CD", "3", "1999")
        Dim Moved As String = Path.Combine(NewFolder(), "music.sdf")
        Dim Options As frmDB = OpenOptions()
        Dialogs.Answer(Moved)
        Options.btnDB_Path.PerformClick()
        Assert.Equal("Database path changed successfully.", Dialogs.Last)
        Assert.Equal(Moved, Options.txtDb_Current.Text)
        ' The file is moved, not copied: none is left in the start folder.
        Assert.False(File.Exists(Path.Combine(Folder, "data.sdf")))
        Options.Close()
        Post(Main, "Later", "Singer", "Rock", "Good", "CD", "3", "1999")
        Main.Close()
        ' A restart from the same folder shows the new path was kept, with both records in the
        ' moved file.
        Main = Start(Folder)
        Assert.Equal(Moved, gvCurrentDatabase)
        Assert.Equal(2, RecordCount())
        Options = OpenOptions()
        Dialogs.Answer(MsgBoxResult.Yes)
        ' Default brings the file back under the name data.sdf, removes it from the moved path and
        ' keeps its records.
        Options.btnDb_Default.PerformClick()
        Assert.Equal("Database reset to original settings.", Dialogs.Last)
        Assert.Equal("data.sdf", Options.txtDb_Current.Text)
        Assert.False(File.Exists(Moved))
        Assert.Equal(2, RecordCount())
        Options.Close()
    End Sub
End Class
