Imports System.Data.SqlServerCe

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both the Search button and the Refresh button. It checks the three criterion rows,
    ''' builds one SELECT that joins each record to its type, category and rate rows, runs it
    ''' through fSearchDB and shows the number found. The checks run in order, and the first that
    ''' fails shows its message, focuses the control at fault and exits, so each click reports only
    ''' one problem.
    ''' </summary>
    Private Sub btnSearch_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Search.Click, btnEnquire_Refresh.Click
        Dim MyFields As String
        Dim MyOrder As String
        Dim MyRelational As String

        ' Index 0 of each field combo means no field is chosen. Row 1 must have both a field and
        ' text. Rows 2 and 3 are optional, but each needs its field and its text together, or
        ' neither.
        If cboSearch_Fields1.SelectedIndex = 0 Then
            MsgBox("Select field to search on (1).", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Fields1.Focus()
            Exit Sub
        ElseIf txtSearch_Text1.Text = "" And cboSearch_Fields1.SelectedIndex > 0 Then
            MsgBox("Enter search criteria (1).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text1.Focus()
            Exit Sub
        ElseIf cboSearch_Fields2.SelectedIndex = 0 And txtSearch_Text2.Text <> "" Then
            MsgBox("Select field to search on (2).", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Fields2.Focus()
            Exit Sub
        ElseIf cboSearch_Fields2.SelectedIndex > 0 And txtSearch_Text2.Text = "" Then
            MsgBox("Enter search criteria (2).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text2.Focus()
            Exit Sub
        ElseIf cboSearch_Fields3.SelectedIndex = 0 And txtSearch_Text3.Text <> "" Then
            MsgBox("Select field to search on (3).", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Fields3.Focus()
            Exit Sub
        ElseIf cboSearch_Fields3.SelectedIndex > 0 And txtSearch_Text3.Text = "" Then
            MsgBox("Enter search criteria (3).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text3.Focus()
            Exit Sub
        ElseIf IsNumeric(txtSearch_Text1.Text) = False And (cboSearch_Fields1.SelectedIndex = 6 Or cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 15) Then
            MsgBox("search criteria must be a numeric value (1).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text1.Focus()
            Exit Sub
        ElseIf IsNumeric(txtSearch_Text2.Text) = False And (cboSearch_Fields2.SelectedIndex = 6 Or cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 15) Then
            MsgBox("search criteria must be a numeric value (2).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text2.Focus()
            Exit Sub
        ElseIf IsNumeric(txtSearch_Text3.Text) = False And (cboSearch_Fields3.SelectedIndex = 6 Or cboSearch_Fields3.SelectedIndex = 13 Or cboSearch_Fields3.SelectedIndex = 15) Then
            MsgBox("search criteria must be a numeric value (3).", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtSearch_Text3.Focus()
            Exit Sub
        ElseIf (cboSearch_Fields1.SelectedIndex = 6 Or cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 15) And (cboSearch_Type1.SelectedIndex = 0 Or cboSearch_Type1.SelectedIndex = 3 Or cboSearch_Type1.SelectedIndex = 6) Then
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Type1.Focus()
            Exit Sub
        ElseIf (cboSearch_Fields2.SelectedIndex = 6 Or cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 15) And (cboSearch_Type2.SelectedIndex = 0 Or cboSearch_Type2.SelectedIndex = 3 Or cboSearch_Type2.SelectedIndex = 6) Then
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Type2.Focus()
            Exit Sub
        ElseIf (cboSearch_Fields3.SelectedIndex = 6 Or cboSearch_Fields3.SelectedIndex = 13 Or cboSearch_Fields3.SelectedIndex = 15) And (cboSearch_Type3.SelectedIndex = 0 Or cboSearch_Type3.SelectedIndex = 3 Or cboSearch_Type3.SelectedIndex = 6) Then
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboSearch_Type3.Focus()
            Exit Sub
        End If

        ' The previous results are cleared before the new query runs. The count label is reset to
        ' "0" so that a search that finds nothing leaves the Start and End buttons idle, since
        ' they test this label.
        dsMusic.Clear()
        cboEnquire_Type.SelectedIndex = 0
        lblSearch_Found.Text = "0"

        ' define fields to be search on
        MyFields = "R.i" & cboSearch_Fields1.Text
        ' The combo text is the column name without its leading "i". Category, Type and Rating are
        ' searched by the joined lookup's description. For example, "Category" gives "R.iCategory"
        ' and then "C.iDescription", while "Title" stays "R.iTitle".
        If MyFields = "R.iCategory" Then
            MyFields = "C.iDescription"
        ElseIf MyFields = "R.iType" Then
            MyFields = "T.iDescription"
        ElseIf MyFields = "R.iRating" Then
            MyFields = "X.iDescription"
        End If
        ' define sql select statement
        Dim ssql As String = "Select R.*,T.iDescription iTypeDescription,C.iDescription iCategoryDescription,X.iDescription iRateDescription" _
                             & " From tRecords R,tType T,tCategory C,tRate X" _
                             & " Where T.iTypeId=R.iTypeid and C.iCategoryId=R.iCategoryid and  X.iRateId=R.iRateid and " & MyFields

        ' define relational operator ie = < > like
        Select Case cboSearch_Type1.SelectedIndex
            ' Index 0 gives a contains match and index 3 a begins-with match. Index 6 excludes
            ' values that begin with the text. The closing "%'" for these three is appended by the
            ' criterion step below, and the other indexes are plain comparison operators.
            Case 0 : MyRelational = " Like '%"
            Case 1 : MyRelational = " = "
            Case 2 : MyRelational = " > "
            Case 3 : MyRelational = " Like '"
            Case 4 : MyRelational = " < "
            Case 5 : MyRelational = " <> "
            Case 6 : MyRelational = " not like '"
        End Select

        ' define criteria
        If cboSearch_Fields1.SelectedIndex = 6 Or cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 15 Then
            ' Numeric fields take the text unquoted. For example, type index 2 with text 5 gives "
            ' >  5".
            ssql = ssql & MyRelational & " " & txtSearch_Text1.Text
        ElseIf cboSearch_Type1.SelectedIndex = 0 Or cboSearch_Type1.SelectedIndex = 3 Or cboSearch_Type1.SelectedIndex = 6 Then
            ' Single quotes in the text are doubled so the literal stays closed. For example, type
            ' index 0 with O'Neil gives " Like '%O''Neil%'", and type index 3 with Ro gives " Like
            ' 'Ro%'".
            ssql = ssql & MyRelational & Replace(txtSearch_Text1.Text, "'", "''") & "%'"
        Else
            ' The remaining operators compare against a quoted literal. For example, type index 1
            ' with Rock gives " =  'Rock'".
            ssql = ssql & MyRelational & " '" & Replace(txtSearch_Text1.Text, "'", "''") & "'"
        End If

        ' define other fields for searching
        If cboSearch_Fields2.SelectedIndex > 0 Then
            ' Row 2 repeats row 1's field mapping, operator choice and quoting. It is skipped when
            ' its field is index 0, which validation allows only when its text is empty.
            MyFields = "R.i" & cboSearch_Fields2.Text
            If MyFields = "R.iCategory" Then
                MyFields = "C.iDescription"
            ElseIf MyFields = "R.iType" Then
                MyFields = "T.iDescription"
            ElseIf MyFields = "R.iRating" Then
                MyFields = "X.iDescription"
            End If
            ' Each extra row is joined with " and ", so a record must meet every filled row to be
            ' returned.
            ssql = ssql & " and " & MyFields
            ' define relational operator ie = < >
            Select Case cboSearch_Type2.SelectedIndex
                Case 0 : MyRelational = " Like '%"
                Case 1 : MyRelational = " = "
                Case 2 : MyRelational = " > "
                Case 3 : MyRelational = " Like '"
                Case 4 : MyRelational = " < "
                Case 5 : MyRelational = " <> "
                Case 6 : MyRelational = " not like '"
            End Select
            If cboSearch_Fields2.SelectedIndex = 6 Or cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 15 Then
                ssql = ssql & MyRelational & " " & txtSearch_Text2.Text
            ElseIf cboSearch_Type2.SelectedIndex = 0 Or cboSearch_Type2.SelectedIndex = 3 Or cboSearch_Type2.SelectedIndex = 6 Then
                ssql = ssql & MyRelational & Replace(txtSearch_Text2.Text, "'", "''") & "%'"
            Else
                ssql = ssql & MyRelational & " '" & Replace(txtSearch_Text2.Text, "'", "''") & "'"
            End If
        End If

        ' Row 3 follows the same steps as row 2 and is ANDed onto the same statement.
        If cboSearch_Fields3.SelectedIndex > 0 Then
            MyFields = "R.i" & cboSearch_Fields3.Text
            If MyFields = "R.iCategory" Then
                MyFields = "C.iDescription"
            ElseIf MyFields = "R.iType" Then
                MyFields = "T.iDescription"
            ElseIf MyFields = "R.iRating" Then
                MyFields = "X.iDescription"
            End If
            ssql = ssql & " and " & MyFields
            ' define relational operator ie = < >
            Select Case cboSearch_Type3.SelectedIndex
                Case 0 : MyRelational = " Like '%"
                Case 1 : MyRelational = " = "
                Case 2 : MyRelational = " > "
                Case 3 : MyRelational = " Like '"
                Case 4 : MyRelational = " < "
                Case 5 : MyRelational = " <> "
                Case 6 : MyRelational = " not like '"
            End Select
            If cboSearch_Fields3.SelectedIndex = 6 Or cboSearch_Fields3.SelectedIndex = 13 Or cboSearch_Fields3.SelectedIndex = 15 Then
                ssql = ssql & MyRelational & " " & txtSearch_Text3.Text
            ElseIf cboSearch_Type3.SelectedIndex = 0 Or cboSearch_Type3.SelectedIndex = 3 Or cboSearch_Type3.SelectedIndex = 6 Then
                ssql = ssql & MyRelational & Replace(txtSearch_Text3.Text, "'", "''") & "%'"
            Else
                ssql = ssql & MyRelational & " '" & Replace(txtSearch_Text3.Text, "'", "''") & "'"
            End If
        End If
        'define order
        MyOrder = "R.i" & cboSearch_Order.Text
        ' The sort column is mapped the same way, so sorting by Category, Type or Rating orders by
        ' the description text rather than by the stored id.
        If MyOrder = "R.iCategory" Then
            MyOrder = "C.iDescription"
        ElseIf MyOrder = "R.iType" Then
            MyOrder = "T.iDescription"
        ElseIf MyOrder = "R.iRating" Then
            MyOrder = "X.iDescription"
        End If
        ' add order to ssql
        ssql = ssql & " Order by " & MyOrder

        Cursor.ShowWaitCursor(True)
        ' When fSearchDB returns False, only the message is shown and the count label stays "0".
        ' Otherwise the label takes dtRecords.DefaultView.Count, and the navigation buttons use
        ' that label as their row limit.
        If fSearchDB(ssql) = False Then
            MsgBox("No records found.", MsgBoxStyle.OKOnly, gvMsgHeader)
        Else
            lblSearch_Found.Text = CStr(dtRecords.DefaultView.Count)
            cboEnquire_Type.SelectedIndex = 0
        End If
        Cursor.ShowWaitCursor(False)
        ' impMenu is switched off after every search. The GotFocus handler of the first search box
        ' and EnqButtonUpdate switch it back on.
        impMenu.Enabled = False
    End Sub
    ''' <summary>
    ''' Empties the results and resets the enquiry combo before ClearSearch runs. Because the count
    ''' label is not reset here, it keeps its last value.
    ''' </summary>
    Private Sub btnSearch_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Cancel.Click
        dsMusic.Clear()
        cboEnquire_Type.SelectedIndex = 0
        ClearSearch()
        impMenu.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches impMenu on while the first criterion box has focus.
    ''' </summary>
    Private Sub txtSearch_Text1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch_Text1.GotFocus
        impMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the record by id in dtRecords rather than by grid position, then copies its columns
    ''' into the detail controls. Any error is caught and shown, and the wait cursor is switched off
    ''' in case the caller had switched it on.
    ''' </summary>
    Private Sub PopulateView(ByVal MyRecordid As Integer)
        Dim Myrows() As DataRow
        Dim strSearch As String

        ' The filter text for DataTable.Select takes the form "iRecordId=42".
        strSearch = "iRecordId=" & MyRecordid

        Try
            Myrows = dtRecords.Select(strSearch)

            ' When no row matches, Myrows(0) throws and the general Catch reports it. A null
            ' column fails its conversion to text the same way. In both cases, the fields filled
            ' before the failure keep their new values and gvRecordId keeps its old one.
            txtDetails_Title.Text = Myrows(0)("iTitle")
            txtDetails_Artist.Text = Myrows(0)("iArtist")
            txtDetails_Producer.Text = Myrows(0)("iProducer")
            ' The combos are matched on the description columns that the search SELECT aliases as
            ' iTypeDescription, iCategoryDescription and iRateDescription.
            cboDetails_Type.SelectedItem = Myrows(0)("iTypeDescription")
            cboDetails_Category.SelectedItem = Myrows(0)("iCategoryDescription")
            cboDetails_Rate.SelectedItem = Myrows(0)("iRateDescription")
            txtDetails_Album.Text = Myrows(0)("iAlbum")
            txtDetails_TrackNo.Text = Myrows(0)("iTrack_Number")
            ' The format shows two decimals with group separators. For example, 1234.5 becomes
            ' "1,234.50".
            txtDetails_PlayTime.Text = Format(Myrows(0)("iPlay_Time"), "##,###,###,##0.00")
            txtDetails_Released.Text = Myrows(0)("iYear_Released")
            txtDetails_Studio.Text = Myrows(0)("iStudio")
            txtDetails_Lyrics.Text = Myrows(0)("iLyrics_by")
            txtDetails_Music.Text = Myrows(0)("iMusic_by")
            txtDetails_Search.Text = Myrows(0)("iSearch")
            txtDetails_Remarks.Text = Myrows(0)("iRemarks")
            ' The previous picture is disposed to release it and then cleared. This means a record
            ' with an empty image path shows no picture at all.
            If pbxDetails_Image.Image IsNot Nothing Then
                pbxDetails_Image.Image.Dispose()
                pbxDetails_Image.Image = Nothing
            End If
            txtDetails_Path.Text = Myrows(0)("iImage")
            If txtDetails_Path.Text <> "" Then
                SetImage(txtDetails_Path.Text)
            End If
            ' gvRecordId changes only after every field has loaded. Delete and Update then act on
            ' this id.
            gvRecordId = MyRecordid
        Catch ex As SqlCeException
            Cursor.ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            Cursor.ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Sub
    ''' <summary>
    ''' Column 17 of the grid holds the record id, and all four navigation buttons and SetBrowse
    ''' read it from there. The count label guards against an empty result.
    ''' </summary>
    Private Sub btnView_Start_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_Start.Click
        If CInt(lblSearch_Found.Text) > 0 Then
            dgdEnquire.CurrentRowIndex = 0
            PopulateView(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
        End If
    End Sub
    Private Sub btnView_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_End.Click
        If CInt(lblSearch_Found.Text) > 0 Then
            ' The last row index is the count minus one. For example, 12 records found puts the
            ' grid on row 11.
            dgdEnquire.CurrentRowIndex = CInt(lblSearch_Found.Text) - 1
            PopulateView(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
        End If
    End Sub
    Private Sub btnView_prior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_prior.Click
        ' Stops at row 0, so repeated clicks at the top do nothing.
        If dgdEnquire.CurrentRowIndex > 0 Then
            dgdEnquire.CurrentRowIndex -= 1
            PopulateView(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
        End If
    End Sub
    Private Sub btnView_Next_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_Next.Click
        ' Stops at the last row found, using the same count-minus-one limit as End.
        If dgdEnquire.CurrentRowIndex < CInt(lblSearch_Found.Text) - 1 Then
            dgdEnquire.CurrentRowIndex += 1
            PopulateView(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to Browse mode and reloads the details from the grid's current row. Cancel,
    ''' Delete and Update all finish here. gvInputMode is set before PopulateView runs, so the type
    ''' combo handler makes no id lookups during the reload.
    ''' </summary>
    Public Sub SetBrowse()
        ClearViewDetails()
        EnqButtonBrowse()
        gvInputMode = "Browse"
        Try
            ' VB's And evaluates both sides, so the Item call runs even when CurrentRowIndex is
            ' -1. Any error it raises is swallowed by the empty Catch, and the details stay
            ' cleared.
            If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
                PopulateView(CInt(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 17)))
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Browse state enables the record actions and locks the detail panels. EnqButtonUpdate sets
    ''' exactly the opposite of each setting here.
    ''' </summary>
    Public Sub EnqButtonBrowse()
        btnInput_Insert.Enabled = True
        btnInput_Delete.Enabled = True
        btnInput_Duplicate.Enabled = True
        btnInput_Edit.Enabled = True
        btnInput_Update.Enabled = False
        btnInput_Cancel.Enabled = False
        pnlDetails_Main.Enabled = False
        pnlDetails_Other.Enabled = False
        pnlDetails_image.Enabled = False
        impMenu.Enabled = False
    End Sub
    ''' <summary>
    ''' Edit state locks the record actions, unlocks the panels and enables Update, Cancel and
    ''' impMenu until SetBrowse is called again.
    ''' </summary>
    Public Sub EnqButtonUpdate()
        btnInput_Insert.Enabled = False
        btnInput_Delete.Enabled = False
        btnInput_Duplicate.Enabled = False
        btnInput_Edit.Enabled = False
        btnInput_Update.Enabled = True
        btnInput_Cancel.Enabled = True
        pnlDetails_Main.Enabled = True
        pnlDetails_Other.Enabled = True
        pnlDetails_image.Enabled = True
        impMenu.Enabled = True
    End Sub
    ''' <summary>
    ''' Starts a new record from blank details. The mode "Insert" is what Update passes on to
    ''' pUpdateDbDetails.
    ''' </summary>
    Private Sub btnInput_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Insert.Click
        ClearViewDetails()
        EnqButtonUpdate()

        gvInputMode = "Insert"
        tclDetails.SelectedIndex = 0
        txtDetails_Title.Focus()
    End Sub
    Private Sub btnInput_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Cancel.Click
        SetBrowse()
    End Sub
    ''' <summary>
    ''' Looks up the three ids from the descriptions now shown, so Update has correct ids even when
    ''' the user changes no combo.
    ''' </summary>
    Private Sub btnInput_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Edit.Click
        If txtDetails_Title.Text = "" Then
            MsgBox("No record to edit.", MsgBoxStyle.OKOnly, gvMsgHeader)
            Exit Sub
        End If
        gvRateId = fRetrieveId("tRate", "iRateId", cboDetails_Rate.Text, "iDescription")
        gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
        gvCategoryid = fRetrieveId("tCategory", "iCategoryId", cboDetails_Category.Text, "iDescription")

        gvInputMode = "Edit"
        EnqButtonUpdate()
        tclDetails.SelectedIndex = 0
        txtDetails_Title.Focus()
    End Sub
    ''' <summary>
    ''' Asks for confirmation first. It passes the current grid row, or -1 when the grid has no
    ''' usable row. The count label and the details refresh only when the delete reports success.
    ''' </summary>
    Private Sub btnInput_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Delete.Click
        Dim msg As Integer
        Dim mydgdrow As Integer

        If txtDetails_Title.Text = "" Then
            MsgBox("No record to delete.", MsgBoxStyle.OKOnly, gvMsgHeader)
            Exit Sub
        End If
        msg = MsgBox("Ok to delete this record?", MsgBoxStyle.YesNo, gvMsgHeader)
        If msg = MsgBoxResult.No Then
            Exit Sub
        End If
        ' This check evaluates both sides in the same way as the one in SetBrowse.
        If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
            mydgdrow = dgdEnquire.CurrentRowIndex
        Else
            mydgdrow = -1
        End If

        If pDBDeleteRecord(gvRecordId, mydgdrow) = True Then
            lblSearch_Found.Text = CStr(dtRecords.DefaultView.Count)
            SetBrowse()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the values on screen and their ids but switches to Insert mode. Update therefore
    ''' submits them as a new record.
    ''' </summary>
    Private Sub btnInput_Duplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Duplicate.Click
        If txtDetails_Title.Text = "" Then
            MsgBox("No record to duplicate.", MsgBoxStyle.OKOnly, gvMsgHeader)
            Exit Sub
        End If
        Cursor.ShowWaitCursor(True)

        EnqButtonUpdate()
        gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
        gvCategoryid = fRetrieveId("tCategory", "iCategoryId", cboDetails_Category.Text, "iDescription")
        gvRateId = fRetrieveId("tRate", "iRateId", cboDetails_Rate.Text, "iDescription")

        Cursor.ShowWaitCursor(False)
        gvInputMode = "Insert"
        tclDetails.SelectedIndex = 0
        txtDetails_Title.Focus()
    End Sub


    ''' <summary>
    ''' The title and all three combos are required. Track, year and play time fall back to 0 when
    ''' their text is not numeric.
    ''' </summary>
    Private Sub btnInput_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Update.Click
        Dim MyTrack As Integer
        Dim MyYear As Integer
        Dim MyTime As Double

        'data validation
        'title
        If txtDetails_Title.Text = "" Then
            MsgBox("Please enter title.", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtDetails_Title.Focus()
            Exit Sub
            'category    
        ElseIf cboDetails_Category.SelectedIndex = -1 Then
            MsgBox("Please select category.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboDetails_Category.Focus()
            Exit Sub
            'rate    
        ElseIf cboDetails_Rate.SelectedIndex = -1 Then
            MsgBox("Please select rating.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboDetails_Rate.Focus()
            Exit Sub
            'type    
        ElseIf cboDetails_Type.SelectedIndex = -1 Then
            MsgBox("Please select type.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboDetails_Type.Focus()
            Exit Sub
        End If

        ' IsNumeric accepts decimals, and CInt rounds them. For example, "7.6" is stored as track
        ' 8, and "abc" becomes 0.
        If IsNumeric(txtDetails_TrackNo.Text) Then
            MyTrack = CInt(txtDetails_TrackNo.Text)
        Else
            MyTrack = 0
        End If
        If IsNumeric(txtDetails_Released.Text) Then
            MyYear = CInt(txtDetails_Released.Text)
        Else
            MyYear = 0
        End If
        If IsNumeric(txtDetails_PlayTime.Text) Then
            MyTime = CDbl(txtDetails_PlayTime.Text)
        Else
            MyTime = 0
        End If

        ' The category, rate and type ids come from the gv variables set by Edit, Duplicate or the
        ' type combo handler, not from the combos directly.
        pUpdateDbDetails(gvInputMode, txtDetails_Title.Text, txtDetails_Artist.Text, txtDetails_Producer.Text, txtDetails_Album.Text, gvCategoryid, gvRateId, gvTypeId, MyTrack, _
                        MyTime, MyYear, txtDetails_Studio.Text, txtDetails_Lyrics.Text, txtDetails_Music.Text, txtDetails_Remarks.Text, txtDetails_Search.Text, txtDetails_Path.Text, _
                        gvRecordId)
        ' Relocks the form and reloads the details from the grid's current row.
        SetBrowse()
    End Sub

    ''' <summary>
    ''' Keeps gvTypeId in step with the type combo only while inserting or editing. When
    ''' PopulateView selects a type in Browse mode, this handler fires but makes no lookup.
    ''' </summary>
    Private Sub cboDetails_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDetails_Type.SelectedIndexChanged
        If cboDetails_Type.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then
            gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
        End If
    End Sub
End Class
