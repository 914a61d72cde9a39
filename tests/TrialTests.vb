''' <summary>
''' Checks the trial period across several starts of the program in one folder; xUnit builds a new
''' instance for each test, so each test gets its own Folder that all its starts share. StartAfter
''' starts and closes the program once so settings.txt exists, then back-dates that file's creation
''' and write times so the next start counts the trial from that day.
''' </summary>
Public Class TrialTests
    Private ReadOnly Folder As String = NewFolder()

    ''' <summary>Starts the program once more with its settings file dated Days ago.</summary>
    Private Function StartAfter(ByVal Days As Integer) As frmMain
        Start(Folder).Close()
        File.SetCreationTime(Path.Combine(Folder, "settings.txt"), Now.AddDays(-Days))
        File.SetLastWriteTime(Path.Combine(Folder, "settings.txt"), Now.AddDays(-Days))
        Return Start(Folder)
    End Function

    <Fact>
    Public Sub EachStartSaysTheDaysThatRemain()
        ' With 29 of the 30 days gone, 1 day remains, and the message uses the singular "day".
        Dim Main As frmMain = StartAfter(29)
        Assert.Equal("You have 1 day remaining to try this software.", Dialogs.Said(0))
        Assert.Equal("Trial Version (1.02)", Main.lblAbout.Text)
        ' Storing the database's place again keeps the date the trial counts from.
        Main.mitDatabase.PerformClick()
        Dim Options As frmDB = Application.OpenForms.OfType(Of frmDB)().Last()
        Dialogs.Answer(Path.Combine(Folder, "moved.sdf"))
        Options.btnDB_Path.PerformClick()
        Options.Close()
        Main.Close()
        Main = Start(Folder)
        Assert.Equal("You have 1 day remaining to try this software.", Dialogs.Said(0))
        Main.Close()
    End Sub

    <Fact>
    Public Sub AWrongSerialKeepsTheTrial()
        Dim Main As frmMain = Start(Folder)
        Dialogs.Answer("1234-ABCD-5678-EFGH")
        Main.btn_Registration.PerformClick()
        Assert.Equal("Incorrect serial No.", Dialogs.Last)
        Assert.Equal("Trial Version (1.02)", Main.lblAbout.Text)
        Assert.True(Main.btn_Registration.Visible)
        Assert.Equal("", Setting.GetVersion())
        Main.Close()
        Start(Folder).Close()
        ' A fresh start still finds the trial, so the wrong serial was not stored.
        Assert.True(gvDemoVersion)
    End Sub

    <Fact>
    Public Sub AnExpiredTrialAsksForASerialAndCloses()
        Dim Main As frmMain = StartAfter(30)
        Assert.StartsWith("Trial period has expired.", Dialogs.Said(0))
        Assert.False(Main.Visible)
        ' The answers are queued before the start that asks for them: Yes to the expiry prompt,
        ' then the serial.
        Dialogs.Answer(MsgBoxResult.Yes, "1234-ABCD-5678-EFGH")
        Main = Start(Folder)
        Assert.Equal("Incorrect Serial No.", Dialogs.Said(1))
        Assert.False(Main.Visible)
        Assert.Equal("", Setting.GetVersion())
    End Sub
End Class
