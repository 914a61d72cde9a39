''' <summary>
''' Starts the program in a new empty folder and checks what a first start leaves: the 30-day trial
''' message, the database and settings files, the seeded sample rows, and the main form in its trial
''' state.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub FirstStartCreatesTheDatabaseTheSettingsAndOpensInTrial()
        Dim Main As frmMain = Start()
        Try
            Assert.Equal("You have 30 days remaining to try this software.", Dialogs.Said(0))
            Assert.True(File.Exists("data.sdf"))
            Assert.True(File.Exists(Setting.GetFileName()))
            Assert.Equal(gvCategorySamples.Length, Query("Select * from tCategory").Rows.Count)
            Assert.Equal("Heavy Metal", Query("Select iDescription from tCategory Where iCategoryId = 4").Rows(0)(0))
            Assert.Equal(gvTypeSamples.Length, Query("Select * from tType").Rows.Count)
            Assert.Equal(gvRateSamples.Length, Query("Select * from tRate").Rows.Count)
            Assert.Equal("Trial Version (1.02)", Main.lblAbout.Text)
            Assert.True(Main.btn_Registration.Visible)
            Assert.Equal(Main.pnlAbout, Main.Controls(0))
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the form open.
            Main.Close()
        End Try
    End Sub
End Class
