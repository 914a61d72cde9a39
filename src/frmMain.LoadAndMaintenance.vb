' Drives the main form's startup, panel switching and upkeep of three lookup tables: category,
' type and rate. Load shows the about panel, sets up the folder, database and registration state,
' and in trial mode counts the days since the settings file was created. It then binds dtRecords
' to the enquiry grid through a column style, fills the detail combos and enforces the trial
' limit. Toolbar and menu handlers all switch panels through ShowPanel. Maintenance runs on
' gvInputMode ("Browse", "Insert", "Edit") and on shared globals set by cboMaint, which the list,
' text box, update and delete handlers all read.
#Region " Imports "

Imports System.Data.SqlServerCe
Imports System.IO.Directory
Imports System.IO.File

#End Region

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region " Shared Properties "

#End Region

#Region " Declarations "


#Region " Shared Methods "

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' The steps run in a fixed order: clear and show the about panel, prepare database and
    ''' registration state, build the grid style, bind dtRecords, fill the lookup combos, and only
    ''' then check the trial, so a refused serial closes a fully built form.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dgName As DataGridTextBoxColumn                                                 'Changes are needed when table structures are changed.
        Dim dgArtist As DataGridTextBoxColumn
        Dim dgProducer As DataGridTextBoxColumn
        Dim dgAlbum_Title As DataGridTextBoxColumn
        Dim dgCategoryDescription As DataGridTextBoxColumn
        Dim dgRateDescription As DataGridTextBoxColumn
        Dim dgPlay_Time As DataGridTextBoxColumn
        Dim dgTrack_Number As DataGridTextBoxColumn
        Dim dgTypeDescription As DataGridTextBoxColumn
        Dim dgYear_Released As DataGridTextBoxColumn
        Dim dgStudio As DataGridTextBoxColumn
        Dim dgLyrics_by As DataGridTextBoxColumn
        Dim dgMusic_by As DataGridTextBoxColumn
        Dim dgSearch As DataGridTextBoxColumn
        Dim dgRemarks As DataGridTextBoxColumn
        Dim dgImage As DataGridTextBoxColumn
        Dim dgPlaying_Time As DataGridTextBoxColumn
        Dim dgRecord As Windows.Forms.DataGridTextBoxColumn
        Dim tsRecords As DataGridTableStyle                                                 'The table style can be changed to suite the desired purpose.
        Dim devC As Date                                                                    'NEW Show the file creation date on device.
        Dim demo As Short                                                                   'NEW Show the demo setting.
        Dim output As String                                                                'NEW Show how much time left for the demo

        '*********************************'
        '*       SHOW FIRST SCREEN       *'
        '*********************************'

        ClearVisuals()
        lblAbout.Text = "Inisialising database connection..."
        Me.ShowPanel(pnlAbout)
        ' Update paints the about panel now, because the database work that follows keeps the
        ' message loop from repainting until Load ends.
        Me.Update()
        ' ShowPanel picks its colouring from a panel's Text, so these two strings must match the
        ' values tested there.
        pnlView.Text = "View"
        pnlPost.Text = "Post"

        '*********************************'
        '*        CONNECT TO DATABASE    *'
        '*********************************'

        Call pGetCurrentFolder()
        ' pCheckForDB must run before pdbVersion and before the creation time is read, because on
        ' first start it writes the settings file and creates the database.
        Call pCheckForDB()                                                                  'If the database is not found on the first startup, the program creates it.
        Call pdbVersion()                                                                   'Check the registration status and returns gvdemoversion

        ' The result is days elapsed since the settings file was created, not days left. For
        ' example, a file created ten days ago gives 10, which is later compared with
        ' gvDemoTimeLimit.
        If gvDemoVersion Then
            devC = System.IO.File.GetCreationTime(Setting.GetFileName)
            gvDemoTimeLeft = DateDiff(DateInterval.Day, devC, Now)
        End If

        ' Cleared here; the version text is written once the grid and combos are ready.
        lblAbout.Text = ""

        '*********************************'
        '*            OPEN DATABASE      *'
        '*********************************'

        Call pDeclareColumns()                                                              'Declares the columns of the in-memory record table.

        '*********************************'
        '*        SET GRID F="Output"    *'
        '*********************************'

        tsRecords = New DataGridTableStyle                                                  'Table style to be used when displaying the search results.
        ' A DataGrid applies a table style only when its MappingName equals the name of the bound
        ' table, so this must match the table name of dtRecords.
        tsRecords.MappingName = "tRecords"

        dgName = New DataGridTextBoxColumn()
        ' Each MappingName must equal a column name in the record table, or that column is not
        ' shown. Columns are displayed in the order they are added, from Title through to Record.
        dgName.MappingName = "iTitle"
        dgName.HeaderText = "Title"
        dgName.Width = 200
        tsRecords.GridColumnStyles.Add(dgName)

        dgArtist = New DataGridTextBoxColumn()
        dgArtist.MappingName = "iArtist"
        dgArtist.HeaderText = "Artist"
        dgArtist.Width = 100
        tsRecords.GridColumnStyles.Add(dgArtist)

        dgProducer = New DataGridTextBoxColumn()
        dgProducer.MappingName = "iProducer"
        dgProducer.HeaderText = "Producer"
        dgProducer.Width = 100
        tsRecords.GridColumnStyles.Add(dgProducer)

        dgAlbum_Title = New DataGridTextBoxColumn()
        dgAlbum_Title.MappingName = "iAlbum"
        dgAlbum_Title.HeaderText = "Album_Title"
        dgAlbum_Title.Width = 100
        tsRecords.GridColumnStyles.Add(dgAlbum_Title)

        dgCategoryDescription = New DataGridTextBoxColumn()
        dgCategoryDescription.MappingName = "iCategoryDescription"
        dgCategoryDescription.HeaderText = "Category"
        dgCategoryDescription.Width = 100
        tsRecords.GridColumnStyles.Add(dgCategoryDescription)

        dgRateDescription = New DataGridTextBoxColumn()
        dgRateDescription.MappingName = "iRateDescription"
        dgRateDescription.HeaderText = "Rate"
        dgRateDescription.Width = 100
        tsRecords.GridColumnStyles.Add(dgRateDescription)

        dgTypeDescription = New DataGridTextBoxColumn()
        dgTypeDescription.MappingName = "iTypeDescription"
        dgTypeDescription.HeaderText = "Type"
        dgTypeDescription.Width = 100
        tsRecords.GridColumnStyles.Add(dgTypeDescription)

        dgTrack_Number = New DataGridTextBoxColumn()
        dgTrack_Number.MappingName = "iTrack_Number"
        dgTrack_Number.HeaderText = "Track No."
        dgTrack_Number.Width = 75
        tsRecords.GridColumnStyles.Add(dgTrack_Number)

        dgPlay_Time = New DataGridTextBoxColumn()
        dgPlay_Time.MappingName = "iPlay_Time"
        dgPlay_Time.HeaderText = "Play Time"
        dgPlay_Time.Width = 100
        tsRecords.GridColumnStyles.Add(dgPlay_Time)

        dgYear_Released = New DataGridTextBoxColumn()
        dgYear_Released.MappingName = "iYear_Released"
        dgYear_Released.HeaderText = "Year Released"
        dgYear_Released.Width = 100
        tsRecords.GridColumnStyles.Add(dgYear_Released)

        dgStudio = New DataGridTextBoxColumn()
        dgStudio.MappingName = "iStudio"
        dgStudio.HeaderText = "Studio"
        dgStudio.Width = 100
        tsRecords.GridColumnStyles.Add(dgStudio)

        dgLyrics_by = New DataGridTextBoxColumn()
        dgLyrics_by.MappingName = "iLyrics_by"
        dgLyrics_by.HeaderText = "Lyrics by"
        dgLyrics_by.Width = 100
        tsRecords.GridColumnStyles.Add(dgLyrics_by)

        dgMusic_by = New DataGridTextBoxColumn()
        dgMusic_by.MappingName = "iMusic_by"
        dgMusic_by.HeaderText = "Music by"
        dgMusic_by.Width = 100
        tsRecords.GridColumnStyles.Add(dgMusic_by)

        dgPlaying_Time = New DataGridTextBoxColumn()
        dgPlaying_Time.MappingName = "iPlaying_Time"
        dgPlaying_Time.HeaderText = "Play Time"
        dgPlaying_Time.Width = 100
        tsRecords.GridColumnStyles.Add(dgPlaying_Time)

        dgSearch = New DataGridTextBoxColumn()
        dgSearch.MappingName = "iSearch"
        dgSearch.HeaderText = "Search"
        dgSearch.Width = 100
        tsRecords.GridColumnStyles.Add(dgSearch)

        dgRemarks = New DataGridTextBoxColumn()
        dgRemarks.MappingName = "iRemarks"
        dgRemarks.HeaderText = "Remarks"
        dgRemarks.Width = 200
        tsRecords.GridColumnStyles.Add(dgRemarks)

        dgImage = New DataGridTextBoxColumn()
        dgImage.MappingName = "iImage"
        dgImage.HeaderText = "Image"
        dgImage.Width = 200
        tsRecords.GridColumnStyles.Add(dgImage)

        dgRecord = New Windows.Forms.DataGridTextBoxColumn()
        dgRecord.MappingName = "iRecordId"
        dgRecord.HeaderText = "Record"
        dgRecord.Width = 50
        tsRecords.GridColumnStyles.Add(dgRecord)

        ' The style is added before DataSource is set, so the grid lays out its first view with
        ' these columns.
        dgdEnquire.TableStyles.Add(tsRecords)

        ' Both the currency manager and the grid use the form's BindingContext with the same
        ' dtRecords object, so myCurrencyManager follows the grid's current row.
        myCurrencyManager = CType(Me.BindingContext(dtRecords), CurrencyManager)
        dgdEnquire.DataSource = dtRecords

        ' Fills the three detail combos after ClearVisuals emptied them at the top of Load.
        Call LoadDb()

        ' A demo session also shows the registration button, which the success branch below hides
        ' again.
        If gvDemoVersion Then
            lblAbout.Text = "Trial Version (" & gvVersionNo & ")"
            btn_Registration.Visible = True
        Else
            lblAbout.Text = "Version (" & gvVersionNo & ")"
        End If

        '*********************************'
        '*     CHECK DEMO COUTNER        *'
        '*********************************'

        If gvDemoTimeLeft >= gvDemoTimeLimit And gvDemoVersion Then

            ' Once the trial is over, choosing No closes the main form, and so does a rejected
            ' serial number. The close is posted, so it runs once Load has finished.
            If MsgBox("Trial period has expired." & vbCr _
                     & "For information to activate this software visit www.vendor-site.example or" & vbCr _
                     & "Click YES to enter Serial Number.", MsgBoxStyle.YesNo, gvMsgHeader) = MsgBoxResult.Yes Then
                Dim sMsg As MsgBoxResult

                ' On success only the in-memory flag and the visible controls change, so the full
                ' version shows at once without a restart.
                If fDbRegister() Then
                    sMsg = MsgBox("Thank you for registering this product. Full version activated.", MsgBoxStyle.OKOnly, gvMsgHeader)
                    gvDemoVersion = False
                    btn_Registration.Visible = False
                    lblAbout.Text = "Version (" & gvVersionNo & ")"
                Else
                    sMsg = MsgBox("Incorrect Serial No.", MsgBoxStyle.OKOnly, gvMsgHeader)
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            Else
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            End If
        ElseIf gvDemoTimeLeft < gvDemoTimeLimit And gvDemoVersion Then

            ' Days remaining is the limit minus the elapsed days. With a limit of 30 and 29 days
            ' elapsed, demo is 1 and the text reads "1 day "; the trailing space joins it to
            ' "remaining".
            demo = gvDemoTimeLimit - gvDemoTimeLeft

            If demo = 1 Then
                output = CType(demo, String) & " day "
            Else
                output = CType(demo, String) & " days "
            End If

            MsgBox("You have " & output & "remaining to try this software.", MsgBoxStyle.OKOnly, gvMsgHeader)
        End If

    End Sub

    ''' <summary>
    ''' Closing the main form ends the application's message loop.
    ''' </summary>
    Private Sub mitExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The action depends on the button's position in tbrMain.Buttons, so reordering the buttons
    ''' changes what each one does. An index outside 0 to 4 falls through to Case Else and does
    ''' nothing.
    ''' </summary>
    Public Sub tbrMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrMain.ButtonClick

        '*********************************'
        '*                               *'
        '*  SELECT ACTION BUTTONS        *'
        '*                               *'
        '*                               *'
        '*********************************'

        Select Case tbrMain.Buttons.IndexOf(e.Button)

            Case 0      'Search

                Me.ShowPanel(pnlSearch)

            Case 1      'Enquire

                Me.ShowPanel(pnlEnquire)

            Case 2      'View

                Me.ShowPanel(pnlView)

            Case 3      'Post

                ' Leaving a pending entry goes through SetBrowse. Otherwise the enquiry buttons
                ' are reset to browse and the mode is set explicitly.
                If gvInputMode <> "Browse" Then
                    Call SetBrowse()
                Else
                    Call EnqButtonBrowse()
                    gvInputMode = "Browse"
                End If

                Call ShowPanel(pnlPost)

            Case 4      'Setup

                ' Any unfinished entry in the details panel is thrown away before maintenance
                ' opens.
                If gvInputMode <> "Browse" Then
                    Call ClearViewDetails()
                    Call EnqButtonBrowse()
                End If

                ' Setting index 0 raises cboMaint_SelectedIndexChanged when the index actually
                ' changes, which empties the list and clears the table globals.
                cboMaint.SelectedIndex = 0
                gvInputMode = "Browse"
                Call MaintButtonBrowse()


                Me.ShowPanel(pnlMaintenance)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Every panel is raised to the front. A panel whose Text is "View" gets green detail panels
    ''' and one whose Text is "Post" gets blue; both disable the three detail panels and raise
    ''' tclDetails above the chosen panel.
    ''' </summary>
    Private Sub ShowPanel(ByRef PanelName As Panel)
        PanelName.BringToFront()

        If PanelName.Text = "View" Then

            '*********************************'
            '*  DISABLE SLOW SWITCHING       *'
            '*  OF VIEW & POST PANELS        *'
            '*********************************'

            pnlDetails_Main.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_Other.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_image.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_Main.Enabled = False
            pnlDetails_Other.Enabled = False
            pnlDetails_image.Enabled = False
            tclDetails.BringToFront()

        ElseIf PanelName.Text = "Post" Then
            pnlDetails_Main.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_Other.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_image.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_Main.Enabled = False
            pnlDetails_Other.Enabled = False
            pnlDetails_image.Enabled = False
            tclDetails.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The same loader also fills lbxMaint, so the detail combos and the maintenance list come from
    ''' one source.
    ''' </summary>
    Public Sub LoadDb()
        pLoadDBMaintenance("tCategory", cboDetails_Category)
        pLoadDBMaintenance("tRate", cboDetails_Rate)
        pLoadDBMaintenance("tType", cboDetails_Type)
    End Sub

    Private Sub mitSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitSearch.Click
        Me.ShowPanel(pnlSearch)
    End Sub

    Private Sub mitView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitView.Click
        Me.ShowPanel(pnlView)
    End Sub

    Private Sub mitEnquire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitEnquire.Click
        Me.ShowPanel(pnlEnquire)
    End Sub

    ''' <summary>
    ''' Unlike the toolbar's Post button, this always takes the browse path, whatever gvInputMode
    ''' holds.
    ''' </summary>
    Private Sub mitPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPost.Click
        Call EnqButtonBrowse()
        gvInputMode = "Browse"

        Me.ShowPanel(pnlPost)
    End Sub

    Private Sub mitAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitAbout.Click
        Me.ShowPanel(pnlAbout)
    End Sub

    ''' <summary>
    ''' The search fields are cleared before frmDB is shown without waiting, so the main form stays
    ''' usable.
    ''' </summary>
    Private Sub mitDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDatabase.Click

        Call ClearSearch()

        Dim frmOptions As New frmDB

        frmOptions.Show()
    End Sub

    ''' <summary>
    ''' Matches the toolbar's Setup button, but leaves the detail fields untouched.
    ''' </summary>
    Private Sub mitMaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaint.Click
        cboMaint.SelectedIndex = 0
        gvInputMode = "Browse"
        Call MaintButtonBrowse()

        Me.ShowPanel(pnlMaintenance)
    End Sub

    ''' <summary>
    ''' The search fields are cleared, then frmImport is shown without waiting, as for the database
    ''' form.
    ''' </summary>
    Private Sub mitImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitImport.Click
        Call ClearSearch()

        Dim frmImportFile As New frmImport

        frmImportFile.Show()
    End Sub

    ''' <summary>
    ''' In browse state the table selector and list work, while the text box is empty and read-only.
    ''' Because the text is cleared here, Edit and Delete need a fresh list selection after any
    ''' update, cancel or delete.
    ''' </summary>
    Public Sub MaintButtonBrowse()
        btnMaint_Insert.Enabled = True
        btnMaint_Edit.Enabled = True
        btn_Maint_Delete.Enabled = True
        btnMaint_Update.Enabled = False
        btnMaint_Cancel.Enabled = False
        txtMaint.Text = ""
        txtMaint.ReadOnly = True
        cboMaint.Enabled = True
        lbxMaint.Enabled = True

        impMenu.Enabled = False             'The soft keyboard is turned off in browse mode.
    End Sub

    ''' <summary>
    ''' Locking cboMaint and lbxMaint during an edit keeps gvInputTable and gvCurrentId fixed until
    ''' Update or Cancel.
    ''' </summary>
    Public Sub MaintButtonUpdate()
        btnMaint_Insert.Enabled = False
        btnMaint_Edit.Enabled = False
        btn_Maint_Delete.Enabled = False
        btnMaint_Update.Enabled = True
        btnMaint_Cancel.Enabled = True
        txtMaint.ReadOnly = False
        cboMaint.Enabled = False
        lbxMaint.Enabled = False

        impMenu.Enabled = True             'The soft keyboard is turned on in update mode.
    End Sub

    Private Sub btnMaint_Insert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaint_Insert.Click
        ' Index 0 is the entry that sets no table, so an insert needs one of indexes 1 to 3 first.
        If cboMaint.SelectedIndex = 0 Then
            MsgBox("Please select maintenance type.", MsgBoxStyle.OKOnly, gvMsgHeader)
            cboMaint.Focus()
            Exit Sub
        End If
        gvInputMode = "Insert"
        Call MaintButtonUpdate()
        txtMaint.Text = ""
        txtMaint.Focus()
    End Sub

    Private Sub btnMaint_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaint_Cancel.Click

        gvInputMode = "Browse"
        Call MaintButtonBrowse()

    End Sub

    Private Sub btnMaint_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaint_Edit.Click

        ' "<NA>" marks the default record, which can be neither edited nor deleted. Empty text
        ' means nothing is selected, since browse mode clears the box.
        If txtMaint.Text = "<NA>" Then
            MsgBox("Cannot edit default record.", MsgBoxStyle.OKOnly, gvMsgHeader)
        ElseIf txtMaint.Text = "" Then
            MsgBox("Please select a description to edit.", MsgBoxStyle.OKOnly, gvMsgHeader)
        Else
            gvInputMode = "Edit"
            Call MaintButtonUpdate()
            txtMaint.Focus()
        End If

    End Sub

    Private Sub txtMaint_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaint.LostFocus

        ' Validation is skipped when focus goes to Cancel, so the user can always back out: Cancel is
        ' already the form's active control, though not yet focused. A failed check puts focus
        ' back in the text box, and the control clicked lets go of the mouse once its click is
        ' handled, since the message box took the button's release and later clicks would go to it.
        If gvInputMode <> "Browse" And txtMaint.Text <> "" And Me.ActiveControl IsNot btnMaint_Cancel Then
            ' The check uses the table and field globals set by cboMaint, together with
            ' gvCurrentId from the last list selection.
            If fCheckRecord(gvInputTable, gvInputIdField, txtMaint.Text, gvInputTextField, gvCurrentId) = False Then
                ' The active control is copied now, so the deferred call releases the control
                ' clicked at this moment and not whatever is active when it runs.
                Dim Clicked As Control = Me.ActiveControl
                Me.BeginInvoke(New MethodInvoker(Sub() Clicked.Capture = False))
                txtMaint.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The list is always cleared first. Indexes 1, 2 and 3 map to tCategory, tType and tRate, note
    ''' the order, each resetting gvCurrentId to 0 and returning to Browse. Index 0 empties the
    ''' globals, and any other index leaves them unchanged with an empty list.
    ''' </summary>
    Private Sub cboMaint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaint.SelectedIndexChanged

        lbxMaint.Items.Clear()

        Select Case cboMaint.SelectedIndex
            Case 0
                gvInputTable = ""
                gvInputIdField = ""
                gvInputTextField = ""
                gvCurrentId = 0
                gvInputMode = "Browse"
            Case 1
                gvInputTable = "tCategory"
                gvInputIdField = "iCategoryId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"
                pLoadDBMaintenance(gvInputTable, lbxMaint)
            Case 2
                gvInputTable = "tType"
                gvInputIdField = "iTypeId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"
                pLoadDBMaintenance(gvInputTable, lbxMaint)
            Case 3
                gvInputTable = "tRate"
                gvInputIdField = "iRateId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"
                pLoadDBMaintenance(gvInputTable, lbxMaint)
            Case Else

        End Select

    End Sub

    Private Sub lbxMaint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxMaint.SelectedIndexChanged
        ' Reloading or clearing the list sets SelectedIndex to -1; this guard stops that case from
        ' indexing Items.
        If lbxMaint.SelectedIndex < 0 Then Exit Sub
        txtMaint.Text = lbxMaint.Items(lbxMaint.SelectedIndex)
        ' The id is not stored with the list item; it is looked up again from the description text
        ' in the selected table.
        gvCurrentId = fRetrieveId(gvInputTable, gvInputIdField, txtMaint.Text, gvInputTextField)
    End Sub

    Private Sub btnMaint_Update_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaint_Update.Click

        ' Empty text is rejected whether inserting or editing, and focus goes back to the box.
        If txtMaint.Text = "" Then
            MsgBox("Please enter description.", MsgBoxStyle.OKOnly, gvMsgHeader)
            txtMaint.Focus()
            Exit Sub
        Else
            ' One call handles both insert and edit, chosen by gvInputMode; the id is passed as
            ' text. The list is then reloaded so it shows the new state.
            pUpdateDbMaintenance(gvInputMode, gvInputTable, gvInputTextField, txtMaint.Text, CStr(gvCurrentId), gvInputIdField)
            pLoadDBMaintenance(gvInputTable, lbxMaint)

            ' The matching detail combo is refreshed as well, so View and Post offer the changed
            ' values without a restart.
            Select Case gvInputTable
                Case "tCategory"
                    pLoadDBMaintenance("tCategory", cboDetails_Category)
                Case "tRate"
                    pLoadDBMaintenance("tRate", cboDetails_Rate)
                Case "tType"
                    pLoadDBMaintenance("tType", cboDetails_Type)
            End Select

            ' Returning to browse clears the text box and unlocks the table selector and list.
            gvInputMode = "Browse"
            Call MaintButtonBrowse()
        End If

    End Sub

    Private Sub btn_Maint_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Maint_Delete.Click

        Dim IdField As String

        If txtMaint.Text = "<NA>" Then
            MsgBox("Cannot delete default record.", MsgBoxStyle.OKOnly, gvMsgHeader)
        ElseIf txtMaint.Text = "" Then
            MsgBox("Please select a description to delete.", MsgBoxStyle.OKOnly, gvMsgHeader)
        Else
            ' The same table-to-id-field mapping that cboMaint_SelectedIndexChanged uses for
            ' gvInputIdField.
            If gvInputTable = "tCategory" Then
                IdField = "iCategoryId"
            ElseIf gvInputTable = "tRate" Then
                IdField = "iRateId"
            ElseIf gvInputTable = "tType" Then
                IdField = "iTypeId"
            End If

            ' Both the list and the matching detail combo are reloaded only when the delete
            ' reports success; otherwise they keep their current entries.
            If gfDBDeleteMaintRecord(gvCurrentId, gvInputTable, IdField) Then
                Select Case gvInputTable
                    Case "tCategory"
                        pLoadDBMaintenance("tCategory", lbxMaint, cboDetails_Category)
                    Case "tRate"
                        pLoadDBMaintenance("tRate", lbxMaint, cboDetails_Rate)
                    Case "tType"
                        pLoadDBMaintenance("tType", lbxMaint, cboDetails_Type)
                    Case Else

                End Select
            End If

            ' Browse state is restored whether or not the delete succeeded, which also clears the
            ' text box.
            Call MaintButtonBrowse()
        End If

    End Sub

    ''' <summary>
    ''' Resets every panel at startup. Setting index 0 on cboEnquire_Type and cboMaint requires
    ''' those combos to already hold items. The cboMaint change also runs its handler, clearing the
    ''' maintenance globals.
    ''' </summary>
    Public Sub ClearVisuals()

        dsMusic.Clear()
        cboEnquire_Type.SelectedIndex = 0
        cboMaint.SelectedIndex = 0      'Maintenance module
        lbxMaint.Items.Clear()          'Maintenance module
        ' The detail combos are emptied here and refilled by LoadDb; until then they have no
        ' items.
        cboDetails_Category.Items.Clear()
        cboDetails_Rate.Items.Clear()
        cboDetails_Type.Items.Clear()

        Call ClearSearch()
        Call ClearViewDetails()

    End Sub

    ''' <summary>
    ''' Every detail field is blanked, and -1 leaves each combo with no selection rather than
    ''' picking its first entry.
    ''' </summary>
    Public Sub ClearViewDetails()

        txtDetails_Title.Text = ""
        txtDetails_Artist.Text = ""
        txtDetails_Producer.Text = ""
        txtDetails_Album.Text = ""
        cboDetails_Category.SelectedIndex = -1
        cboDetails_Rate.SelectedIndex = -1
        cboDetails_Type.SelectedIndex = -1
        txtDetails_TrackNo.Text = ""
        txtDetails_PlayTime.Text = ""
        txtDetails_Released.Text = ""
        txtDetails_Studio.Text = ""
        txtDetails_Lyrics.Text = ""
        txtDetails_Music.Text = ""
        txtDetails_Search.Text = ""
        txtDetails_Remarks.Text = ""
        txtDetails_Path.Text = ""

        ' The bitmap is disposed before the reference is dropped so its resources are released now
        ' instead of at collection. The check skips both steps when no image is loaded.
        If Not pbxDetails_Image.Image Is Nothing Then
            pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Resets the three search rows to their first field and type with empty text, resets the found
    ''' count, sets the sort order, and clears the detail fields.
    ''' </summary>
    Private Sub ClearSearch()

        cboSearch_Fields1.SelectedIndex = 0
        cboSearch_Fields2.SelectedIndex = 0
        cboSearch_Fields3.SelectedIndex = 0
        cboSearch_Type1.SelectedIndex = 0
        cboSearch_Type2.SelectedIndex = 0
        cboSearch_Type3.SelectedIndex = 0
        txtSearch_Text1.Text = ""
        txtSearch_Text2.Text = ""
        txtSearch_Text3.Text = ""
        lblSearch_Found.Text = "0"
        cboSearch_Order.SelectedIndex = 11
        Call ClearViewDetails()

    End Sub

#End Region

End Class
