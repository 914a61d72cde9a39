' Handlers on the main form for the enquiry and details panels: combo selections look up category
' and rate ids, an enquiry button builds a filtered join query, the grid and export buttons act on
' the current row, and image buttons load or clear the details picture. State is shared through
' module-level variables such as gvInputMode, gvCategoryid, gvRateId and gvRecordId. The grid
' handlers read the record id from column 17 of the enquiry grid, so the grid's column order must
' keep that id there.
Option Explicit On 

Imports System
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Only in Insert or Edit mode is the chosen description turned into its tCategory id; in other
    ''' modes gvCategoryid keeps its earlier value.
    ''' </summary>
    Private Sub cboDetails_Category_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDetails_Category.SelectedIndexChanged
        If cboDetails_Category.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then
            gvCategoryid = DatabaseText.fRetrieveId("tCategory", "iCategoryId", cboDetails_Category.Text, "iDescription")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the category combo, storing the matching tRate id in gvRateId.
    ''' </summary>
    Private Sub cboDetails_Rate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDetails_Rate.SelectedIndexChanged
        If cboDetails_Rate.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then
            gvRateId = DatabaseText.fRetrieveId("tRate", "iRateId", cboDetails_Rate.Text, "iDescription")
        End If
    End Sub

    Private Sub btnEnquire_Type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnquire_Type.Click
        Dim Statistic As String
        Dim tmpSelect As String, tmpFilter As String

        ' Index 0 does nothing; indexes 1 to 4 each pick one of the filters below.
        If cboEnquire_Type.SelectedIndex > 0 Then
            dsMusic.Clear()
            ClearSearch()
            ' Statistic supplies the value compared in the filter; an empty result means there is
            ' nothing to search, and the message below is shown instead.
            Statistic = DatabaseText.pLoadRdStats(cboEnquire_Type.SelectedIndex)
            If Statistic <> "" Then
                Select Case cboEnquire_Type.SelectedIndex
                    Case 1
                        ' Statistic is appended unquoted, so it must be a numeric literal. For
                        ' example, case 3 with "1994" gives " and R.iYear_Released=1994".
                        tmpFilter = " and R.iPlay_Time=" & Statistic
                    Case 2
                        tmpFilter = " and R.iPlay_Time=" & Statistic
                    Case 3
                        tmpFilter = " and R.iYear_Released=" & Statistic
                    Case 4
                        tmpFilter = " and R.iRecordId>" & Statistic
                End Select
                ' Joins each record to its type, category and rate descriptions and appends the
                ' chosen filter to the Where clause, so a record lacking a match in any of the
                ' three lookup tables is left out.
                tmpSelect = "Select R.*,T.iDescription iTypeDescription,C.iDescription iCategoryDescription,X.iDescription iRateDescription From tRecords R,tType T,tCategory C,tRate X Where T.iTypeId=R.iTypeid and C.iCategoryId=R.iCategoryid and  X.iRateId=R.iRateid" & tmpFilter
                Cursor.ShowWaitCursor(True)
                If Not (DatabaseText.fSearchDB(tmpSelect)) Then
                    MsgBox("No records found.", MsgBoxStyle.OKOnly, gvMsgHeader)
                Else
                    ' Shows how many rows dtRecords' default view holds after the search.
                    lblSearch_Found.Text = CStr(dtRecords.DefaultView.Count)
                End If
            Else
                'No Records
                MsgBox("No records found.", MsgBoxStyle.OKOnly, gvMsgHeader)
            End If
            ' Runs on both paths, so the cursor is reset even after the empty-statistic message.
            Cursor.ShowWaitCursor(False)
        End If
    End Sub

    Private Sub btnEnquire_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnquire_Export.Click
        Try
            ' VB And evaluates both sides, so Item is read even when CurrentRowIndex is -1. On an
            ' empty grid that throws IndexOutOfRangeException, and the Catch turns it into the
            ' same message; a grid that gives DBNull for its empty new row gives "" here.
            If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
                ' Passes 0 rather than a record id, unlike the export on the View panel, which
                ' passes the current row's id.
                DatabaseText.gpDbExport(0)
            Else
                MsgBox("No records to export.", MsgBoxStyle.OKOnly, gvMsgHeader)
            End If
        Catch ex As IndexOutOfRangeException
            MsgBox("No records to export.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Sub

    Private Sub dgdEnquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgdEnquire.Click

        ' On an empty grid, Item throws IndexOutOfRangeException, which is caught and ignored, so
        ' the click does nothing.
        Try
            If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
                ' Column 17 holds the record id; it is kept in gvRecordId and used to fill the
                ' details view.
                gvRecordId = dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)
                PopulateView(gvRecordId)
            End If
        Catch ex As IndexOutOfRangeException
            'Do not do anything
        End Try

    End Sub

    Private Sub btnView_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView_Export.Click
        Try
            If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
                ' Exports only the current row's record, by the id taken from column 17.
                DatabaseText.gpDbExport(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
            Else
                MsgBox("No records to export.", MsgBoxStyle.OKOnly, gvMsgHeader)
            End If
        Catch ex As IndexOutOfRangeException
            MsgBox("No records to export.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try

    End Sub

    Private Sub btnDetails_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails_Browse.Click
        Dim ofdImage As New OpenFileDialog

        ofdImage.Filter = "(*.gif)|*.gif|(*.jpg)|*.jpg|(*.bmp)|*.bmp|All files (*.*)|*.*"
        ofdImage.InitialDirectory = ""

        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, so the test
        ' below skips it.
        ofdImage.ShowDialog()

        If ofdImage.FileName <> "" Then
            txtDetails_Path.Text = ofdImage.FileName
            SetImage(txtDetails_Path.Text)
        End If
        ' Frees the dialog whether or not a file was picked.
        ofdImage.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the file into the picture box; any failure clears both the picture and the path, so
    ''' the path box never shows a file that failed to load.
    ''' </summary>
    Private Sub SetImage(ByVal FileToDisplay As String)
        Try
            'Error may occur if invalid file type is selected.
            Dim bmImage As New Bitmap(FileToDisplay)
            ' The picture shown before is let go.
            If Not (pbxDetails_Image.Image Is Nothing) Then pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = bmImage
        Catch NoImage As Exception
            If Not (pbxDetails_Image.Image Is Nothing) Then
                pbxDetails_Image.Image.Dispose()
                pbxDetails_Image.Image = Nothing
            End If
            txtDetails_Path.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' On a good serial the form leaves demo mode: gvDemoVersion is cleared, the button is hidden
    ''' and the about label shows gvVersionNo.
    ''' </summary>
    Private Sub btn_Registration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Registration.Click
        'Check serial 
        If DatabaseText.fDbRegister() Then
            'correct 
            MsgBox("Thank you for registering this product. Full version activated.", MsgBoxStyle.OKOnly, gvMsgHeader)
            gvDemoVersion = False
            btn_Registration.Visible = False
            lblAbout.Text = "Version (" & gvVersionNo & ")"
        Else
            'Incorrect serial No 
            MsgBox("Incorrect serial No.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End If
    End Sub

    Private Sub btnDetails_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails_Clear.Click
        txtDetails_Path.Text = ""
        ' Disposing before setting Nothing releases the bitmap and, with it, its hold on the image
        ' file.
        If Not (pbxDetails_Image.Image Is Nothing) Then
            pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Has no body, so focus on this panel triggers nothing here.
    ''' </summary>
    Private Sub pnlDetails_Other_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlDetails_Other.GotFocus

    End Sub

    ''' <summary>
    ''' Likewise empty; focus on the enquiry panel triggers nothing.
    ''' </summary>
    Private Sub pnlEnquire_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlEnquire.GotFocus

    End Sub
End Class
