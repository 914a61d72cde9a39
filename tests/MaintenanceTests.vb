''' <summary>
''' Checks the Maintenance panel, where the descriptions of the Category, Rating and Type lookups
''' are added, renamed and deleted. Choose opens the panel from the toolbar and picks a table in
''' cboMaint and a description in lbxMaint. Results are read from the list, the Postings combo
''' boxes, the tables through Query and the last message box.
''' </summary>
Public Class MaintenanceTests
    Inherits ProgramTest

    Private Function Listed() As List(Of String)
        Return Main.lbxMaint.Items.Cast(Of String)().ToList()
    End Function

    ''' <summary>A click moves the focus to the button first, as a user's does.</summary>
    Private Sub Click(ByVal Button As Button)
        Button.Focus()
        Button.PerformClick()
    End Sub

    Private Sub Choose(ByVal Table As String, ByVal Description As String)
        Toolbar(Main, Main.tbbMaint)
        Main.cboMaint.SelectedItem = Table
        Main.lbxMaint.SelectedItem = Description
    End Sub

    <Fact>
    Public Sub InsertAddsADescriptionToTheListAndToPostings()
        Toolbar(Main, Main.tbbMaint)
        Main.cboMaint.SelectedItem = "Type"
        ' The list is sorted ignoring case, so it equals the samples ordered with
        ' OrdinalIgnoreCase.
        Assert.Equal(gvTypeSamples.OrderBy(Function(Sample) Sample, StringComparer.OrdinalIgnoreCase).ToList(), Listed())
        Main.btnMaint_Insert.PerformClick()
        Main.txtMaint.Text = "Cassette"
        Click(Main.btnMaint_Update)
        Assert.Equal("Record updated!", Dialogs.Last)
        Assert.Contains("Cassette", Listed())
        ' A new description also reaches the Postings combo box for its table.
        Assert.Contains("Cassette", Main.cboDetails_Type.Items.Cast(Of String)())
        ' Update goes back to browsing, where leaving the text box checks nothing.
        Main.lbxMaint.SelectedItem = "Cassette"
        Main.txtMaint.Focus()
        Main.lbxMaint.Focus()
        Assert.Equal("Record updated!", Dialogs.Last)
    End Sub

    <Fact>
    Public Sub ADescriptionOnFileIsRefused()
        Toolbar(Main, Main.tbbMaint)
        Main.cboMaint.SelectedItem = "Category"
        Main.btnMaint_Insert.PerformClick()
        ' rock differs from the stored Rock only in case, and it is still refused.
        Main.txtMaint.Text = "rock"
        ' The check runs as Update takes the focus, and its message keeps the click from landing.
        Main.btnMaint_Update.Focus()
        Assert.Equal("Description already on file.", Dialogs.Last)
        Assert.Equal(1, Query("Select * from tCategory Where iDescription = 'Rock'").Rows.Count)
    End Sub

    <Fact>
    Public Sub EditRenamesADescription()
        Choose("Rating", "Good")
        Main.btnMaint_Edit.PerformClick()
        Main.txtMaint.Text = "Fine"
        Click(Main.btnMaint_Update)
        Assert.Contains("Fine", Listed())
        Assert.DoesNotContain("Good", Listed())
        ' Good's row, id 4, keeps its id and now reads Fine.
        Assert.Equal("Fine", Query("Select iDescription from tRate Where iRateId = 4").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DeleteRemovesOnlyADescriptionNoRecordUses()
        ' The posted record uses Rock, so Rock is in use while Folk is not.
        Post(Main, "Song", "Singer", "Rock", "Good", "CD", "3", "1999")
        Choose("Category", "Folk")
        Main.btn_Maint_Delete.PerformClick()
        Assert.Equal("Record deleted!", Dialogs.Last)
        Assert.DoesNotContain("Folk", Listed())
        ' Deleting also takes the description off the Postings combo box.
        Assert.DoesNotContain("Folk", Main.cboDetails_Category.Items.Cast(Of String)())
        Choose("Category", "Rock")
        Main.btn_Maint_Delete.PerformClick()
        Assert.Equal("Record cannot be deleted as it is being used.", Dialogs.Last)
        Assert.Contains("Rock", Listed())
        ' While a new description is typed, Delete cannot remove the one chosen before.
        Choose("Category", "Jazz")
        Main.btnMaint_Insert.PerformClick()
        Main.txtMaint.Text = "Blues"
        Click(Main.btn_Maint_Delete)
        Assert.Equal(1, Query("Select * from tCategory Where iDescription = 'Jazz'").Rows.Count)
    End Sub

    <Fact>
    Public Sub TheDefaultAndAMissingTableAreRefused()
        ' <NA> is the default row and can be neither edited nor deleted.
        Choose("Type", "<NA>")
        Main.btnMaint_Edit.PerformClick()
        Assert.Equal("Cannot edit default record.", Dialogs.Last)
        Main.btn_Maint_Delete.PerformClick()
        Assert.Equal("Cannot delete default record.", Dialogs.Last)
        ' Index 0 names no table, so Insert is refused.
        Main.cboMaint.SelectedIndex = 0
        Main.btnMaint_Insert.PerformClick()
        Assert.Equal("Please select maintenance type.", Dialogs.Last)
        ' The Type table still holds one row per sample.
        Assert.Equal(gvTypeSamples.Length, Query("Select * from tType").Rows.Count)
    End Sub
End Class
