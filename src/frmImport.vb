' The form picks a .txt file and checks that a path and a separator are set before calling
' pReadFileToDB with the path, the separator and each field checkbox's state. The Import button
' passes False as the third argument and the Test button passes True. Apart from that, both calls
' pass the same field flags in the same order.
Option Strict On
Option Explicit On 

Imports System.Data.SqlServerCe
Imports System.Data.Common
Imports Microsoft.WindowsCE.Forms

Partial Public Class frmImport

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Act click handler compares its caption with "Import", so this text is what lets that
        ' button import.
        btnInOut_Act.Text = "Import"
        btnInOut_File.Text = "Open File"
        btnInOut_Test.Visible = True

    End Sub

    Private Sub btnInOut_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_File.Click

        Dim ofdInOut As OpenFileDialog = New OpenFileDialog
        ofdInOut.Filter = "(*.txt)|*.txt"
        ofdInOut.InitialDirectory = "c:\"
        ' A cancelled dialog keeps any earlier path.
        If ofdInOut.ShowDialog() = DialogResult.OK Then txtInOut_Path.Text = ofdInOut.FileName

    End Sub

    Private Sub btnInOut_Act_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_Act.Click

        ' The path is required only while the caption is "Import". Under any other caption, the
        ' handler goes on to the separator check and then does nothing.
        If txtInOut_Path.Text = "" And btnInOut_Act.Text = "Import" Then
            MsgBox("Please select file to import.", MsgBoxStyle.ApplicationModal, gvMsgHeader)
            Exit Sub
        ElseIf cboInOut_Seperator.Text = "" Then
            MsgBox("Please select file seperator.", MsgBoxStyle.ApplicationModal, gvMsgHeader)
            cboInOut_Seperator.Focus()
            Exit Sub

        ElseIf btnInOut_Act.Text = "Import" Then
            ' This is reached only once a separator is chosen. The checkbox flags follow the
            ' parameter order of pReadFileToDB, so adding or reordering a field means changing
            ' both calls.
            pReadFileToDB(txtInOut_Path.Text, cboInOut_Seperator.Text, False, cbxInOut_Title.Checked, cbxInOut_Artist.Checked, cbxInOut_Producer.Checked, cbxInOut_Album.Checked, cbxInOut_Category.Checked, cbxInOut_Rate.Checked, cbxInOut_Type.Checked, cbxInOut_TrackNo.Checked, cbxInOut_PlayTime.Checked, cbxInOut_Released.Checked, cbxInOut_Studio.Checked, cbxInOut_Lyrics.Checked, cbxInOut_Music.Checked, cbxInOut_Search.Checked, cbxInOut_Remarks.Checked, cbxInOut_Image.Checked)

        End If

    End Sub

    Private Sub btnInOut_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_Test.Click

        ' Unlike Import, Test always needs a path, whatever the caption.
        If txtInOut_Path.Text = "" Then
            MsgBox("Please select file to test.", MsgBoxStyle.ApplicationModal, gvMsgHeader)
            Exit Sub
        ElseIf cboInOut_Seperator.Text = "" Then
            MsgBox("Please select file seperator.", MsgBoxStyle.ApplicationModal, gvMsgHeader)
            cboInOut_Seperator.Focus()
            Exit Sub
        Else
            ' The arguments are the same as for Import, except that the third one is True.
            pReadFileToDB(txtInOut_Path.Text, cboInOut_Seperator.Text, True, cbxInOut_Title.Checked, cbxInOut_Artist.Checked, cbxInOut_Producer.Checked, cbxInOut_Album.Checked, cbxInOut_Category.Checked, cbxInOut_Rate.Checked, cbxInOut_Type.Checked, cbxInOut_TrackNo.Checked, cbxInOut_PlayTime.Checked, cbxInOut_Released.Checked, cbxInOut_Studio.Checked, cbxInOut_Lyrics.Checked, cbxInOut_Music.Checked, cbxInOut_Search.Checked, cbxInOut_Remarks.Checked, cbxInOut_Image.Checked)
            Exit Sub
        End If

    End Sub

End Class
