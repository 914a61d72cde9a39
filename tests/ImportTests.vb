''' <summary>
''' Checks the Import dialog, which reads a file of separated fields into tRecords. OpenImport
''' writes the lines to import.txt, opens the dialog, answers its file dialog with that path, sets
''' the separator and unticks every field but Title. Each test then ticks only the fields its lines
''' carry. The dialog is kept in Import so Dispose can close it before the base cleanup.
''' </summary>
Public Class ImportTests
    Inherits ProgramTest

    ''' <summary>
    ''' Set by OpenImport, which each test calls first.
    ''' </summary>
    Private Import As frmImport

    Public Overrides Sub Dispose()
        Import.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>System, Import, Open File on a file of these lines, the separator, and every field but Title unticked.</summary>
    Private Sub OpenImport(ByVal Lines As String(), ByVal Seperator As String)
        File.WriteAllLines("import.txt", Lines)
        Main.mitImport.PerformClick()
        Import = Application.OpenForms.OfType(Of frmImport)().Last()
        ' Queued before the click so the file dialog that Open File shows gets the full path.
        Dialogs.Answer(Path.GetFullPath("import.txt"))
        Import.btnInOut_File.PerformClick()
        Import.cboInOut_Seperator.Text = Seperator
        For Each Box As CheckBox In Import.pnlInOut.Controls.OfType(Of CheckBox)()
            If Box IsNot Import.cbxInOut_Title Then Box.Checked = False
        Next
    End Sub

    <Fact>
    Public Sub ImportAddsARecordForEachLineWithItsLookups()
        OpenImport(New String() {"Song;Singer;jazz;Excellent;Vinyl 33;7;3.5;1999", "Other;Band;Unknown;Good;CD;2;4;2001", "", "After;the;empty;line;CD;1;1;1"}, ";")
        ' These are ticked to match the columns after Title: artist, category, rating, type,
        ' track, play time and year.
        Dim Fields = {Import.cbxInOut_Artist, Import.cbxInOut_Category, Import.cbxInOut_Rate, Import.cbxInOut_Type, Import.cbxInOut_TrackNo, Import.cbxInOut_PlayTime, Import.cbxInOut_Released}
        For Each Box As CheckBox In Fields
            Box.Checked = True
        Next
        Import.btnInOut_Act.PerformClick()
        ' Only the two lines before the empty one are stored: the count is 2, and the fourth line
        ' never becomes a record.
        Assert.Equal("Importation completed successfully!" & vbCr & "Records imported:2", Dialogs.Last)
        Dim Rows As DataTable = Query("Select R.*, C.iDescription Category, X.iDescription Rating, T.iDescription Type From tRecords R, tCategory C, tRate X, tType T Where C.iCategoryId = R.iCategoryId And X.iRateId = R.iRateId And T.iTypeId = R.iTypeId Order by iRecordId")
        Assert.Equal(2, Rows.Rows.Count)
        Assert.Equal("Song", Rows.Rows(0)("iTitle"))
        Assert.Equal("Singer", Rows.Rows(0)("iArtist"))
        ' The file's jazz takes the stored Jazz, and the Unknown category of the second line falls
        ' back to <NA>.
        Assert.Equal("Jazz", Rows.Rows(0)("Category"))
        Assert.Equal("Excellent", Rows.Rows(0)("Rating"))
        Assert.Equal("Vinyl 33", Rows.Rows(0)("Type"))
        Assert.Equal(7, CInt(Rows.Rows(0)("iTrack_Number")))
        Assert.Equal(3.5D, Rows.Rows(0)("iPlay_Time"))
        Assert.Equal(1999, CInt(Rows.Rows(0)("iYear_Released")))
        Assert.Equal("<NA>", Rows.Rows(1)("Category"))
    End Sub

    <Fact>
    Public Sub TestReadsTheFileAndWritesNothing()
        ' Test reads and counts all three lines but stores none of them.
        OpenImport(New String() {"Song,Singer", "Other,Band", "Third,Trio"}, ",")
        Import.cbxInOut_Artist.Checked = True
        Import.btnInOut_Test.PerformClick()
        Assert.Equal("Test Importation completed successfully!" & vbCr & "Lines processed:3", Dialogs.Last)
        Assert.Equal(0, Query("Select * from tRecords").Rows.Count)
    End Sub

    <Fact>
    Public Sub ALineShortOfFieldsStopsTheImportAtItsNumber()
        OpenImport(New String() {"Song,Singer,Studio A", "Other,Band", "Third,Trio,Studio C"}, ",")
        Import.cbxInOut_Artist.Checked = True
        Import.cbxInOut_Studio.Checked = True
        Import.btnInOut_Act.PerformClick()
        Assert.StartsWith("An error has been encountered.", Dialogs.Last)
        Assert.EndsWith("Line No:2", Dialogs.Last)
        Assert.Equal("Song", Query("Select iTitle from tRecords").Rows.Cast(Of DataRow)().Single()(0))
        Assert.Equal("Studio A", Query("Select iStudio from tRecords").Rows(0)(0))
        ' The file is let go, so it can be opened again for writing.
        File.Open("import.txt", FileMode.Open, FileAccess.Write, FileShare.None).Close()
    End Sub

    <Fact>
    Public Sub ImportNeedsAFileAndASeparator()
        OpenImport(New String() {"Song"}, "")
        Import.btnInOut_Act.PerformClick()
        Assert.Equal("Please select file seperator.", Dialogs.Last)
        ' With the separator still empty, clearing the path changes the message, so the file is
        ' checked before the separator.
        Import.txtInOut_Path.Text = ""
        Import.btnInOut_Act.PerformClick()
        Assert.Equal("Please select file to import.", Dialogs.Last)
        ' Test has its own message for the missing file.
        Import.btnInOut_Test.PerformClick()
        Assert.Equal("Please select file to test.", Dialogs.Last)
        Assert.Equal(0, Query("Select * from tRecords").Rows.Count)
    End Sub
End Class
