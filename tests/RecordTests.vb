''' <summary>
''' Checks the Postings, Search, Enquiries and View panels of the main form on records in tRecords.
''' Records come from Post or PostThree and are found with Search, which fills the first row of
''' criteria and an order. ClickRow opens a record by picking a row of the Enquiries grid and
''' raising its click, and Postings and View then work on the record shown. GridTitles reads the
''' titles from dtRecords in order, so it shows both which records a search found and how they were
''' sorted. Confirmations are answered with Dialogs.Answer before the click that asks.
''' </summary>
Public Class RecordTests
    Inherits ProgramTest

    <Fact>
    Public Sub InsertStoresTheRecordWithTheChosenLookups()
        Post(Main, "Song", "Singer", "Jazz", "Good", "Vinyl 45", "3.45", "1999")
        Assert.Equal("Record updated successfully!", Dialogs.Last)
        ' Each lookup id is joined to its table, so the descriptions can be compared by name.
        Dim Row As DataRow = Query("Select R.*, C.iDescription Category, X.iDescription Rating, T.iDescription Type From tRecords R, tCategory C, tRate X, tType T Where C.iCategoryId = R.iCategoryId And X.iRateId = R.iRateId And T.iTypeId = R.iTypeId").Rows(0)
        Assert.Equal("Song", Row("iTitle"))
        Assert.Equal("Singer", Row("iArtist"))
        Assert.Equal("Album of Song", Row("iAlbum"))
        Assert.Equal("Jazz", Row("Category"))
        Assert.Equal("Good", Row("Rating"))
        Assert.Equal("Vinyl 45", Row("Type"))
        ' The literal is a Decimal, so it equals the stored value only if that is a Decimal too.
        Assert.Equal(3.45D, Row("iPlay_Time"))
        Assert.Equal(1999, CInt(Row("iYear_Released")))
        Assert.Equal("Lyricist", Row("iLyrics_by"))
        Assert.Equal("fine", Row("iRemarks"))
    End Sub

    ''' <summary>
    ''' The checks run in order title, category, rating, type; each fix brings up the next message,
    ''' and nothing is stored.
    ''' </summary>
    <Fact>
    Public Sub UpdateRefusesARecordWithoutTitleOrLookups()
        Toolbar(Main, Main.tbbPost)
        Main.btnInput_Insert.PerformClick()
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Please enter title.", Dialogs.Last)
        Main.txtDetails_Title.Text = "Song"
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Please select category.", Dialogs.Last)
        Main.cboDetails_Category.SelectedItem = "Rock"
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Please select rating.", Dialogs.Last)
        Main.cboDetails_Rate.SelectedItem = "Good"
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Please select type.", Dialogs.Last)
        Assert.Equal(0, Query("Select * from tRecords").Rows.Count)
    End Sub

    ''' <summary>
    ''' Only the first row of criteria is set; rows 2 and 3 keep whatever a test put there, and the
    ''' order defaults to Title.
    ''' </summary>
    Private Sub Search(ByVal Field As String, ByVal Operation As String, ByVal Text As String, Optional ByVal Order As String = "Title")
        Toolbar(Main, Main.tbbSearch)
        Main.cboSearch_Fields1.SelectedItem = Field
        Main.cboSearch_Type1.SelectedItem = Operation
        Main.txtSearch_Text1.Text = Text
        Main.cboSearch_Order.SelectedItem = Order
        Main.btnSearch_Search.PerformClick()
    End Sub

    Private Function GridTitles() As String
        Dim Titles As New List(Of String)
        For Each Row As DataRow In dtRecords.Rows
            Titles.Add(CStr(Row("iTitle")))
        Next
        Return String.Join(",", Titles)
    End Function

    Private Sub PostThree()
        ' The searches below rely on these values: artists Singer, Band and singer two, play times
        ' 4.5, 2.25 and 6, years 1990, 1985 and 2001, and alpha in lower case.
        Post(Main, "Beta", "Singer", "Jazz", "Good", "CD", "4.5", "1990")
        Post(Main, "alpha", "Band", "Rock", "Poor", "Mp3", "2.25", "1985")
        Post(Main, "Gamma", "singer two", "Jazz", "Excellent", "CD", "6", "2001")
    End Sub

    <Fact>
    Public Sub SearchListsTheMatchingRecordsInTheChosenOrder()
        PostThree()
        ' SING matches Singer and singer two whatever the case, but not Band, and the title order
        ' gives Beta then Gamma.
        Search("Artist", "contains", "SING")
        Assert.Equal("2", Main.lblSearch_Found.Text)
        Assert.Equal("Beta,Gamma", GridTitles())
        ' jazz matches Jazz, and by play time Beta's 4.5 comes before Gamma's 6.
        Search("Category", "equal", "jazz", "Play_Time")
        Assert.Equal("Beta,Gamma", GridTitles())
        ' Greater than 3 leaves 4.5 and 6, and the years 1990 and 2001 keep them in the same
        ' order.
        Search("Play_Time", "greater", "3", "Year_Released")
        Assert.Equal("Beta,Gamma", GridTitles())
        ' Only alpha is listed, the one title beginning with a, though Beta and Gamma contain it
        ' too.
        Search("Title", "like", "a")
        Assert.Equal("alpha", GridTitles())
        ' Not Good leaves Gamma's Excellent and alpha's Poor, and the rating order puts Gamma
        ' first.
        Search("Rating", "not equal", "Good", "Rating")
        Assert.Equal("Gamma,alpha", GridTitles())
        ' Rows 2 and 3 are added to the first row's criteria: not like Mp drops alpha's Mp3, and
        ' less than 2000 drops Gamma's 2001, so nothing is left.
        Main.cboSearch_Fields2.SelectedItem = "Type"
        Main.cboSearch_Type2.SelectedItem = "not like"
        Main.txtSearch_Text2.Text = "Mp"
        Main.cboSearch_Fields3.SelectedItem = "Year_Released"
        Main.cboSearch_Type3.SelectedItem = "less"
        Main.txtSearch_Text3.Text = "2000"
        Main.btnSearch_Search.PerformClick()
        Assert.Equal("", GridTitles())
        Assert.Equal("No records found.", Dialogs.Last)
    End Sub

    <Fact>
    Public Sub SearchChecksItsCriteria()
        ' Each call shows the first check the criteria fail: a field, a text, a number for a
        ' numeric field, then an operator fit for one; the number in brackets is the criteria row.
        Search("<Search Field>", "contains", "x")
        Assert.Equal("Select field to search on (1).", Dialogs.Last)
        Search("Artist", "contains", "")
        Assert.Equal("Enter search criteria (1).", Dialogs.Last)
        Search("Track_Number", "equal", "three")
        Assert.Equal("search criteria must be a numeric value (1).", Dialogs.Last)
        Search("Year_Released", "like", "1999")
        Assert.Equal("[Contain, Like, Not Like] cannot be used with numeric searches.", Dialogs.Last)
        ' Row 1 is now valid, so a text in row 2 without a field is the first fault, reported for
        ' row 2.
        Search("Artist", "contains", "x")
        Main.txtSearch_Text2.Text = "y"
        Main.btnSearch_Search.PerformClick()
        Assert.Equal("Select field to search on (2).", Dialogs.Last)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheSearchAndRefreshRunsItAgain()
        PostThree()
        Search("Artist", "contains", "sing")
        ' Delta is posted after the search; Refresh runs the search again and lists Delta among
        ' the Singer matches.
        Post(Main, "Delta", "Singer", "Rock", "Poor", "CD", "1", "1970")
        Main.btnEnquire_Refresh.PerformClick()
        Assert.Equal("Beta,Delta,Gamma", GridTitles())
        ' Cancel clears the criteria, the count and the results table.
        Main.btnSearch_Cancel.PerformClick()
        Assert.Equal("", Main.txtSearch_Text1.Text)
        Assert.Equal(0, Main.cboSearch_Fields1.SelectedIndex)
        Assert.Equal("0", Main.lblSearch_Found.Text)
        Assert.Equal(0, dtRecords.Rows.Count)
    End Sub

    Private Sub Enquire(ByVal Statistic As String)
        Toolbar(Main, Main.tbbEnquire)
        Main.cboEnquire_Type.SelectedItem = Statistic
        Main.btnEnquire_Type.PerformClick()
    End Sub

    <Fact>
    Public Sub EnquiriesListTheStatisticsRows()
        ' With no records yet, the enquiry finds nothing.
        Enquire("Longest Tracks")
        Assert.Equal("No records found.", Dialogs.Last)
        PostThree()
        ' Of the three, Longest Tracks lists only Gamma at 6 and Shortest only alpha at 2.25,
        ' while Newest Records finds all three.
        Enquire("Longest Tracks")
        Assert.Equal("Gamma", GridTitles())
        Enquire("Shortest Tracks")
        Assert.Equal("alpha", GridTitles())
        Enquire("Earliest Released")
        Assert.Equal("alpha", GridTitles())
        Enquire("Newest Records")
        Assert.Equal("3", Main.lblSearch_Found.Text)
    End Sub

    ''' <summary>A click on row Row of the Enquiries grid.</summary>
    Private Sub ClickRow(ByVal Row As Integer)
        Toolbar(Main, Main.tbbEnquire)
        ' Pending messages are processed after the toolbar switch, before the row is set.
        Application.DoEvents()
        Main.dgdEnquire.CurrentRowIndex = Row
        ' OnClick is protected, so it is called through reflection; it raises the grid's Click
        ' with the row set above as current.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.dgdEnquire, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub AClickOnARowShowsTheRecordAndViewMovesThroughTheResults()
        PostThree()
        ' Every artist contains n, so all three are listed by title as alpha, Beta, Gamma, and row
        ' 1 is Beta.
        Search("Artist", "contains", "n", "Title")
        ClickRow(1)
        Assert.Equal("Beta", Main.txtDetails_Title.Text)
        Assert.Equal("Singer", Main.txtDetails_Artist.Text)
        Assert.Equal("Album of Beta", Main.txtDetails_Album.Text)
        Assert.Equal("Jazz", Main.cboDetails_Category.Text)
        Assert.Equal("Good", Main.cboDetails_Rate.Text)
        Assert.Equal("CD", Main.cboDetails_Type.Text)
        ' Play time 4.5 is shown with two decimals.
        Assert.Equal("4.50", Main.txtDetails_PlayTime.Text)
        Assert.Equal("1990", Main.txtDetails_Released.Text)
        Assert.Equal("Lyricist", Main.txtDetails_Lyrics.Text)
        Toolbar(Main, Main.tbbView)
        ' From Beta, Next shows Gamma, and a second Next stays there at the end; Start, prior at
        ' the start, End and prior then give alpha, alpha, Gamma and Beta.
        Main.btnView_Next.PerformClick()
        Assert.Equal("Gamma", Main.txtDetails_Title.Text)
        Main.btnView_Next.PerformClick()
        Assert.Equal("Gamma", Main.txtDetails_Title.Text)
        Main.btnView_Start.PerformClick()
        Assert.Equal("alpha", Main.txtDetails_Title.Text)
        Main.btnView_prior.PerformClick()
        Assert.Equal("alpha", Main.txtDetails_Title.Text)
        Main.btnView_End.PerformClick()
        Assert.Equal("Gamma", Main.txtDetails_Title.Text)
        Main.btnView_prior.PerformClick()
        Assert.Equal("Beta", Main.txtDetails_Title.Text)
    End Sub

    ''' <summary>
    ''' Three records posted, a search, a click on its row Row (the first by default), then Postings.
    ''' </summary>
    Private Sub ShowInPostings(ByVal Field As String, ByVal Operation As String, ByVal Text As String, Optional ByVal Row As Integer = 0)
        PostThree()
        Search(Field, Operation, Text)
        ClickRow(Row)
        Toolbar(Main, Main.tbbPost)
    End Sub

    <Fact>
    Public Sub EditChangesTheShownRecord()
        ShowInPostings("Title", "equal", "Beta")
        Main.btnInput_Edit.PerformClick()
        Main.txtDetails_Title.Text = "Beta 2"
        Main.cboDetails_Rate.SelectedItem = "Average"
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Record updated successfully!", Dialogs.Last)
        ' Only one row starts with Beta, so the record was changed in place, not added.
        Dim Rows As DataTable = Query("Select iTitle, iRateId, iArtist from tRecords Where iTitle Like 'Beta%'")
        Assert.Equal(1, Rows.Rows.Count)
        Assert.Equal("Beta 2", Rows.Rows(0)("iTitle"))
        ' Rating ids follow the order of gvRateSamples from 1: a sample at index 2 has id 3.
        Assert.Equal(Array.IndexOf(gvRateSamples, "Average") + 1, CInt(Rows.Rows(0)("iRateId")))
        Assert.Equal("Singer", Rows.Rows(0)("iArtist"))
    End Sub

    ''' <summary>A click on the header of the grid's first column, Title.</summary>
    Private Sub ClickTitleHeader()
        Toolbar(Main, Main.tbbEnquire)
        ' The first cell's bounds place the header just above it, and the press lands 5 pixels in
        ' from its left and 5 above its top.
        Dim Cell As Drawing.Rectangle = Main.dgdEnquire.GetCellBounds(0, 0)
        Dim Down As New MouseEventArgs(MouseButtons.Left, 1, Cell.Left + 5, Cell.Top - 5, 0)
        ' OnMouseDown is protected, so it is called through reflection, as a press on the Title
        ' header.
        GetType(DataGrid).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.dgdEnquire, New Object() {Down})
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheRecordFromTheDatabaseAndTheGrid()
        ' All three titles match, so row 0 is alpha, the record deleted.
        ShowInPostings("Artist", "contains", "n")
        Dialogs.Answer(MsgBoxResult.Yes)
        Main.btnInput_Delete.PerformClick()
        Assert.Equal("Record deleted!", Dialogs.Last)
        Assert.Equal(0, Query("Select * from tRecords Where iTitle = 'alpha'").Rows.Count)
        Assert.Equal("Beta,Gamma", GridTitles())
        ' Listed by rating, Gamma then Beta, and sorted by a click on the Title header.
        Search("Artist", "contains", "n", "Rating")
        ClickTitleHeader()
        ' ClickRow picks row 0 as the grid now shows it, so the record opened is Beta, not Gamma.
        ClickRow(0)
        Assert.Equal("Beta", Main.txtDetails_Title.Text)
        Toolbar(Main, Main.tbbPost)
        Dialogs.Answer(MsgBoxResult.Yes)
        Main.btnInput_Delete.PerformClick()
        Assert.Equal(0, Query("Select * from tRecords Where iTitle = 'Beta'").Rows.Count)
        Assert.Equal("Gamma", GridTitles())
    End Sub

    <Fact>
    Public Sub ViewMovesOnlyThroughTheRecordsFound()
        ' No artist is Nobody, so nothing is found and the View buttons leave the title empty.
        Search("Artist", "equal", "Nobody")
        Assert.Equal("0", Main.lblSearch_Found.Text)
        Toolbar(Main, Main.tbbView)
        Main.btnView_Start.PerformClick()
        Main.btnView_End.PerformClick()
        Main.btnView_Next.PerformClick()
        Assert.Equal("", Main.txtDetails_Title.Text)
        ' Row 2 in title order is Gamma; after it is deleted two remain, and End shows Beta, the
        ' last of them.
        ShowInPostings("Artist", "contains", "n", 2)
        Dialogs.Answer(MsgBoxResult.Yes)
        Main.btnInput_Delete.PerformClick()
        Assert.Equal("2", Main.lblSearch_Found.Text)
        Toolbar(Main, Main.tbbView)
        Main.btnView_Start.PerformClick()
        Main.btnView_End.PerformClick()
        Assert.Equal("Beta", Main.txtDetails_Title.Text)
    End Sub

    <Fact>
    Public Sub DuplicateStoresASecondRecordWithTheSameDetails()
        ShowInPostings("Title", "equal", "Gamma")
        ' Duplicate followed by Update stores a new record from the one shown.
        Main.btnInput_Duplicate.PerformClick()
        Main.btnInput_Update.PerformClick()
        Assert.Equal("Record updated successfully!", Dialogs.Last)
        Dim Rows As DataTable = Query("Select iArtist, iCategoryId, iRateId, iTypeId, iPlay_Time from tRecords Where iTitle = 'Gamma'")
        Assert.Equal(2, Rows.Rows.Count)
        ' Every selected column of the two Gamma rows matches.
        For Each Column As DataColumn In Rows.Columns
            Assert.Equal(Rows.Rows(0)(Column), Rows.Rows(1)(Column))
        Next
    End Sub

    <Fact>
    Public Sub EditDeleteAndDuplicateNeedAShownRecord()
        ' Nothing has been opened, so each button is refused.
        Toolbar(Main, Main.tbbPost)
        Main.btnInput_Edit.PerformClick()
        Assert.Equal("No record to edit.", Dialogs.Last)
        Main.btnInput_Delete.PerformClick()
        Assert.Equal("No record to delete.", Dialogs.Last)
        Main.btnInput_Duplicate.PerformClick()
        Assert.Equal("No record to duplicate.", Dialogs.Last)
    End Sub

    <Fact>
    Public Sub BrowseShowsAnImageAndKeepsItsPath()
        Dim Picture As String = Path.GetFullPath("cover.png")
        ' A small valid PNG is written here, and below it a text file that is not an image.
        Using Image As New Drawing.Bitmap(8, 8)
            Image.Save(Picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText("notes.txt", "not an image")
        Toolbar(Main, Main.tbbPost)
        Main.btnInput_Insert.PerformClick()
        Main.tclDetails.SelectedTab = Main.tpgImage
        Dialogs.Answer(Path.GetFullPath("notes.txt"))
        Main.btnDetails_Browse.PerformClick()
        ' The text file is not taken: there is no picture and no path.
        Assert.Null(Main.pbxDetails_Image.Image)
        Assert.Equal("", Main.txtDetails_Path.Text)
        Dialogs.Answer(Picture)
        Main.btnDetails_Browse.PerformClick()
        Assert.NotNull(Main.pbxDetails_Image.Image)
        Assert.Equal(Picture, Main.txtDetails_Path.Text)
        Main.txtDetails_Title.Text = "Pictured"
        Main.cboDetails_Category.SelectedItem = "Rock"
        Main.cboDetails_Rate.SelectedItem = "Good"
        Main.cboDetails_Type.SelectedItem = "CD"
        Main.btnInput_Update.PerformClick()
        ' The image's path is what gets stored, in iImage.
        Assert.Equal(Picture, Query("Select iImage from tRecords").Rows(0)(0))
        Search("Title", "equal", "Pictured")
        ClickRow(0)
        ' Opening the record again shows the picture again.
        Assert.NotNull(Main.pbxDetails_Image.Image)
        Toolbar(Main, Main.tbbPost)
        Main.btnInput_Edit.PerformClick()
        Main.tclDetails.SelectedTab = Main.tpgImage
        ' In edit mode, Clear removes both the picture and its path.
        Main.btnDetails_Clear.PerformClick()
        Assert.Null(Main.pbxDetails_Image.Image)
        Assert.Equal("", Main.txtDetails_Path.Text)
    End Sub

    <Fact>
    Public Sub ExportWritesTheResultsOrTheShownRecord()
        Toolbar(Main, Main.tbbEnquire)
        ' There are no results yet, so there is nothing to export.
        Main.btnEnquire_Export.PerformClick()
        Assert.Equal("No records to export.", Dialogs.Last)
        PostThree()
        Search("Artist", "contains", "n")
        Dialogs.Answer(Path.GetFullPath("all.txt"))
        Main.btnEnquire_Export.PerformClick()
        Assert.Equal("File exported successfully.", Dialogs.Last)
        Dim Lines As String() = File.ReadAllLines("all.txt")
        ' The file holds a header line and one line for each of the three results, in title order
        ' with alpha first and fields separated by commas.
        Assert.Equal(4, Lines.Length)
        Assert.StartsWith("Title,Artist,Producer,Album,Category,Rating,Type,Track No.,Play Time,", Lines(0))
        Assert.StartsWith("alpha,Band,Producer of alpha,Album of alpha,Rock,Poor,Mp3,3,2.25", Lines(1))
        ClickRow(2)
        Toolbar(Main, Main.tbbView)
        Dialogs.Answer(Path.GetFullPath("one.txt"))
        ' View exports only the record shown, Gamma from row 2: a header and one line.
        Main.btnView_Export.PerformClick()
        Lines = File.ReadAllLines("one.txt")
        Assert.Equal(2, Lines.Length)
        Assert.StartsWith("Gamma,singer two,", Lines(1))
    End Sub

    <Fact>
    Public Sub EveryButtonAndMenuItemShowsItsPanelAndExitCloses()
        ' Each toolbar button and menu item is paired with the panel it should bring forward.
        Dim Clicks As New List(Of KeyValuePair(Of Object, Panel)) From {
            New KeyValuePair(Of Object, Panel)(Main.tbbSearch, Main.pnlSearch),
            New KeyValuePair(Of Object, Panel)(Main.tbbEnquire, Main.pnlEnquire),
            New KeyValuePair(Of Object, Panel)(Main.tbbView, Main.pnlView),
            New KeyValuePair(Of Object, Panel)(Main.tbbPost, Main.pnlPost),
            New KeyValuePair(Of Object, Panel)(Main.tbbMaint, Main.pnlMaintenance),
            New KeyValuePair(Of Object, Panel)(Main.mitAbout, Main.pnlAbout),
            New KeyValuePair(Of Object, Panel)(Main.mitSearch, Main.pnlSearch),
            New KeyValuePair(Of Object, Panel)(Main.mitEnquire, Main.pnlEnquire),
            New KeyValuePair(Of Object, Panel)(Main.mitView, Main.pnlView),
            New KeyValuePair(Of Object, Panel)(Main.mitPost, Main.pnlPost),
            New KeyValuePair(Of Object, Panel)(Main.mitMaint, Main.pnlMaintenance)}
        For Each Click As KeyValuePair(Of Object, Panel) In Clicks
            ' ToolBarButton has no PerformClick, so toolbar buttons go through Toolbar, while menu
            ' items are clicked directly.
            If TypeOf Click.Key Is ToolBarButton Then
                Toolbar(Main, CType(Click.Key, ToolBarButton))
            Else
                CType(Click.Key, MenuItem).PerformClick()
            End If
            ' View and Postings bring their details tabs up in front of the panel.
            Assert.InRange(Main.Controls.GetChildIndex(Click.Value), 0, 1)
        Next
        Main.mitExit.PerformClick()
        ' Exit leaves the main form hidden.
        Assert.False(Main.Visible)
    End Sub
End Class
