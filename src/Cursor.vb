Imports System.Runtime.CompilerServices

''' <summary>
''' Turns the wait cursor on and off while the program works. Inside a form, Cursor names the form's
''' own Cursor property, so the forms' Cursor.ShowWaitCursor calls reach this module through the
''' extension below.
''' </summary>
Module Cursor
    Public Sub ShowWaitCursor(ByVal Show As Boolean)
        If Show Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    <Extension()>
    Public Sub ShowWaitCursor(ByVal FormCursor As System.Windows.Forms.Cursor, ByVal Show As Boolean)
        ShowWaitCursor(Show)
    End Sub
End Module
