' Maintenance form that shows the database size, record count and current path, and lets the user
' compact, purge, relocate or reset the database. Each action is delegated to DatabaseText, and
' compaction and path changes update the display only when that call returns True.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmDB

    Private Sub btnDB_Compact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDB_Compact.Click
        ' The backup checkbox state is passed to pCompactDb, and the stats are reloaded only when
        ' compaction reports success.
        If DatabaseText.pCompactDb(cbxDb_backup.Checked) Then DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDb_Current)
    End Sub

    Private Sub frmDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDb_Current)
    End Sub

    Private Sub btnDb_Purge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDb_Purge.Click
        If MsgBox("This action will delete all records found in current database. Ok to Continue?", MsgBoxStyle.YesNo, gvMsgHeader) = MsgBoxResult.Yes Then
            Cursor.ShowWaitCursor(True)
            If File.Exists(gvCurrentFolder & gvDatabaseName) Then
                File.Delete(gvCurrentFolder & gvDatabaseName)
            End If
            ' The file deleted and rebuilt is gvCurrentFolder joined with gvDatabaseName. The
            ' result of pCreateDB is not checked, so the stats are reloaded whatever it returns.
            Call DatabaseText.pCreateDB(cbxDB_Purge.Checked, gvDatabaseName)
            DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDb_Current)
            ' Clearing dsMusic drops the cached rows so they no longer show deleted records. The
            ' table and its columns remain, so pDeclareColumns does not need to run again.
            dsMusic.Clear()
            Cursor.ShowWaitCursor(False)
            MsgBox("Database has been purged.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End If

    End Sub

    Private Sub btnDB_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB_Path.Click
        ' gvCurrentDatabase is shown only after gpDBPath returns True; a False result leaves the
        ' text box unchanged.
        If DatabaseText.gpDBPath Then
            txtDb_Current.Text = gvCurrentDatabase
            MsgBox("Database path changed successfully.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End If
    End Sub

    Private Sub btnDb_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDb_Default.Click
        If DatabaseText.gpDBDefaultPath Then
            txtDb_Current.Text = gvCurrentDatabase
            MsgBox("Database reset to original settings.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End If
    End Sub

End Class
