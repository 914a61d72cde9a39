' Keeps a music catalog in a SQL Server Compact file. It creates the file with its lookup tables,
' tRecords and indexes, fills form controls from it, imports and exports separator-delimited text,
' and adds, edits, checks, compacts and deletes rows. The routines that query build a connection
' of their own from the global gvCurrentDatabase, so that global must be set, as pCheckForDB does,
' before they are called. Records in tRecords point to tCategory, tRate and tType only by integer
' id, and the import falls back to id 1 when a description is not found. Most failures clear the
' wait cursor and show a message box titled gvMsgHeader instead of reaching the caller.
Imports System.Data.SqlServerCe
Imports System.Data.Common
Imports System.IO
Imports System.Text
Module DatabaseText
    ''' <summary>
    ''' Makes sure the database file exists in the folder that GetPath sets up. When it is missing,
    ''' the file is created with the sample lookup rows. gvCurrentDatabase is then pointed at it.
    ''' </summary>
    Public Sub pCheckForDB()
        Try
            GetPath() 'check for data containing path
            Dim MyFile As String
            ' gvCurrentFolder is joined to the name with no separator added, so it must already
            ' end with one.
            MyFile = gvCurrentFolder & gvDatabaseName
            If Not (File.Exists(MyFile)) Then
                ' The wait cursor turned on here is turned off at the end of pCreateDB or in its
                ' handlers.
                ShowWaitCursor(True)
                pCreateDB(True, gvDatabaseName)
            End If
            ' This line is reached whether the file was found or just created. pCreateDB handles
            ' its own errors, so the path is set even when creation failed part way.
            gvCurrentDatabase = MyFile
        Catch ioex As IOException
            ShowWaitCursor(False)
            MsgBox(ioex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the three controls with the file size in kilobytes, the number of rows in tRecords and
    ''' the full path of the current database.
    ''' </summary>
    Public Sub pLoadDbStats(ByRef MySize As Label, ByRef MyRecords As Label, ByRef MyText As TextBox)
        Dim MyFile As New System.IO.FileInfo(gvCurrentDatabase)

        ' CInt rounds halves to even. A 1536-byte file gives 1.5 and shows as 2K, and a 2560-byte
        ' file gives 2.5 and also shows as 2K.
        MySize.Text = CInt(MyFile.Length / 1024) & "K"
        MyText.Text = gvCurrentDatabase
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        cmd.CommandText = "Select Count(*) from trecords"

        Try
            mycn.Open()
            ' Count(*) returns a single row even for an empty table, so an empty catalog shows 0,
            ' not a blank.
            MyRecords.Text = CStr(cmd.ExecuteScalar())
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sets the global gvDemoVersion. It is False only when the stored value from GetVersion equals
    ''' gvSerial1, gvSerial2 or gvSerial3. It is True for any other value and when reading fails.
    ''' </summary>
    Public Sub pdbVersion()
        Try
            Dim s As String = GetVersion()
            If s = gvSerial1 Or s = gvSerial2 Or s = gvSerial3 Then
                gvDemoVersion = False
            Else
                gvDemoVersion = True
            End If
        Catch ex As Exception
            ShowWaitCursor(False)
            ' A failed read counts as the demo version before the message is shown.
            gvDemoVersion = True
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Sub
    ''' <summary>
    ''' Returns one statistic of tRecords as text, chosen by MyStatistic: 1 is the longest play
    ''' time, 2 the shortest play time, 3 the earliest release year, and 4 the highest record id
    ''' less 10. Only these four values choose a query.
    ''' </summary>
    Public Function pLoadRdStats(ByVal MyStatistic As Integer) As String
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        Select Case MyStatistic
            Case 1
                cmd.CommandText = "Select Max(iPlay_Time) from trecords"
            Case 2
                cmd.CommandText = "Select Min(iPlay_Time) from trecords"
            Case 3
                cmd.CommandText = "Select Min(iYear_Released) from trecords"
            Case 4
                cmd.CommandText = "Select Max(iRecordId)-10 from trecords"
        End Select
        Try
            mycn.Open()
            ' Max and Min over an empty table, or over a column holding only nulls, give DBNull.
            ' CStr then throws InvalidCastException, which the second handler turns into an empty
            ' string with no message.
            Return CStr(cmd.ExecuteScalar())
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            ' Assigning the function name sets the return value. The function returns it once
            ' Finally has closed the connection.
            pLoadRdStats = ""
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As InvalidCastException
            ShowWaitCursor(False)
            Return ""
        Catch ex As Exception
            ShowWaitCursor(False)
            pLoadRdStats = ""
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Builds a new database named DatabaseName in gvCurrentFolder on one connection, in this
    ''' order: three lookup tables, tRecords, the starting lookup rows, then the indexes. With
    ''' UseSamples the lookup tables are filled from gvCategorySamples, gvTypeSamples and
    ''' gvRateSamples; otherwise each gets one '&lt;NA&gt;' row. No transaction wraps the steps, so
    ''' a failure part way leaves in the file whatever was made before it.
    ''' </summary>
    Public Sub pCreateDB(ByVal UseSamples As Boolean, ByVal DatabaseName As String)
        Dim en As New SqlCeEngine("DataSource=" & gvCurrentFolder & DatabaseName)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentFolder & DatabaseName)
        Dim cmd1 As SqlCeCommand = mycn.CreateCommand()
        Dim cmd2 As SqlCeCommand = mycn.CreateCommand()
        Dim cmd3 As SqlCeCommand = mycn.CreateCommand()
        Dim cmd4 As SqlCeCommand = mycn.CreateCommand()
        Dim s As String
        Try
            ' CreateDatabase makes the empty file, and the connection opened on the next line
            ' needs that file to exist.
            en.CreateDatabase()
            mycn.Open()
            ' Identity(1,1) numbers rows from 1, so the first row inserted into each lookup table
            ' gets id 1. That is the id pReadFileToDB uses when a description is not found.
            cmd1.CommandText = "Create Table tCategory(iCategoryId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            cmd1.ExecuteNonQuery()
            cmd2.CommandText = "Create Table tRate(iRateId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            cmd2.ExecuteNonQuery()
            cmd3.CommandText = "Create Table tType(iTypeId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            cmd3.ExecuteNonQuery()
            ' tRecords holds its category, rate and type as plain int ids with no foreign key
            ' constraint, so the links depend on the code. iPlay_Time is declared money, a
            ' fixed-point type with four decimal places.
            s = "Create Table tRecords"
            s &= " (iRecordId int Identity(1,1) Primary Key, "
            s &= "iTitle nvarchar(50) not null,"
            s &= "iArtist nvarchar(50) ,"
            s &= "iProducer nvarchar(50) ,"
            s &= "iAlbum nvarchar(50) ,"
            s &= "iCategoryId int not null ,"
            s &= "iRateId int not null ,"
            s &= "iTypeId int not null ,"
            s &= "iTrack_Number int,"
            s &= "iPlay_Time money ,"
            s &= "iYear_Released int ,"
            s &= "iStudio nvarchar(50) ,"
            s &= "iLyrics_by nvarchar(50) ,"
            s &= "iMusic_by nvarchar(50) ,"
            s &= "iSearch nvarchar(50) ,"
            s &= "iRemarks nvarchar(200) ,"
            s &= "iImage nvarchar(200))"
            cmd4.CommandText = s
            cmd4.ExecuteNonQuery()

            If UseSamples = True Then
                ' s, no longer needed for the table text, is reused as the loop variable. Each
                ' sample becomes one row, in collection order, so the first sample in each list
                ' gets id 1.
                For Each s In gvCategorySamples
                    Dim cmdCategory As SqlCeCommand = mycn.CreateCommand()
                    cmdCategory.CommandText = "Insert into tCategory(iDescription) Values(?)"
                    cmdCategory.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    ' The description goes in as a parameter value, so quotes inside a sample need
                    ' no escaping.
                    cmdCategory.Parameters("iDescription").Value = s
                    cmdCategory.Prepare()
                    cmdCategory.ExecuteNonQuery()
                Next
                For Each s In gvTypeSamples
                    Dim cmdType As SqlCeCommand = mycn.CreateCommand()
                    cmdType.CommandText = "Insert into tType(iDescription) Values(?)"
                    cmdType.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    cmdType.Parameters("iDescription").Value = s
                    cmdType.Prepare()
                    cmdType.ExecuteNonQuery()
                Next
                For Each s In gvRateSamples
                    Dim cmdRate As SqlCeCommand = mycn.CreateCommand()
                    cmdRate.CommandText = "Insert into tRate(iDescription) Values(?)"
                    cmdRate.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    cmdRate.Parameters("iDescription").Value = s
                    cmdRate.Prepare()
                    cmdRate.ExecuteNonQuery()
                Next
            Else
                Dim cmdCategory As SqlCeCommand = mycn.CreateCommand()
                ' Without samples each lookup table still gets exactly one row, so id 1 exists for
                ' the import fallback.
                cmdCategory.CommandText = "Insert into tCategory(iDescription) Values('<NA>')"
                cmdCategory.Prepare()
                cmdCategory.ExecuteNonQuery()
                Dim cmdType As SqlCeCommand = mycn.CreateCommand()
                cmdType.CommandText = "Insert into tType(iDescription) Values('<NA>')"
                cmdType.Prepare()
                cmdType.ExecuteNonQuery()
                Dim cmdRate As SqlCeCommand = mycn.CreateCommand()
                cmdRate.CommandText = "Insert into tRate(iDescription) Values('<NA>')"
                cmdRate.Prepare()
                cmdRate.ExecuteNonQuery()
            End If

            'Create indexes
            cmd1.CommandText = "CREATE INDEX idxTitle ON tRecords (iTitle)"
            ' The indexes are created after the starting rows are in. cmd1 is reused for each
            ' statement, with Prepare run again after each new CommandText.
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxArtist ON tRecords (iArtist)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxProducer ON tRecords (iProducer)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxAlbum ON tRecords (iAlbum)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxTrack_Number ON tRecords (iTrack_Number)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxPlay_Time ON tRecords (iPlay_time)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxSearch ON tRecords (iSearch)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxRemarks ON tRecords (iRemarks)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxYear_Released ON tRecords (iYear_Released)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxRate ON tRecords (iRateId)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxType ON tRecords (iTypeId)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxCategory ON tRecords (iCategoryId)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxLyrics_by ON tRecords (iLyrics_by)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxIssue ON tRecords (iMusic_by)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            cmd1.CommandText = "CREATE INDEX idxStudio ON tRecords (iStudio)"
            cmd1.Prepare()
            cmd1.ExecuteNonQuery()
            ' On success this clears the wait cursor that pCheckForDB turned on.
            ShowWaitCursor(False)
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Refills MyComboBox with the second column of every row in MyTableName, sorted by
    ''' iDescription. In tCategory, tRate and tType as pCreateDB builds them, that column is
    ''' iDescription, so the table must have this layout. MyTableName goes into the SQL text and
    ''' must come from the code.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyComboBox As ComboBox)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        ' The list is cleared before the query, so after a failure it keeps only the rows read
        ' before the error.
        MyComboBox.Items.Clear()
        Try
            cmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            mycn.Open()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader
            Do While (dr.Read)
                ' GetString reads column index 1, the second column, and throws if that value is
                ' not text or is null.
                MyComboBox.Items.Add(dr.GetString(1))
            Loop
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Works as the ComboBox overload but fills MyListBox.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyListBox As ListBox)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        MyListBox.Items.Clear()
        Try
            cmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            mycn.Open()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader
            Do While (dr.Read)
                MyListBox.Items.Add(dr.GetString(1))
            Loop
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills both controls from a single query, so the list and the combo box hold the same
    ''' descriptions in the same order.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyListBox As ListBox, ByRef MyComboBox As ComboBox)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        MyListBox.Items.Clear()
        MyComboBox.Items.Clear()
        Try
            cmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            mycn.Open()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader
            Do While (dr.Read)
                MyListBox.Items.Add(dr.GetString(1))
                MyComboBox.Items.Add(dr.GetString(1))
            Loop
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Imports a text file into tRecords, one record per line with each field ended by iSeperator.
    ''' It stops at end of file or at the first empty line. The flags say which optional fields the
    ''' file holds, and Title is read from every line. With iTestFlag the lines are parsed and the
    ''' lookup ids defaulted, but no connection is opened and nothing is written. A failing line
    ''' stops the import, and rows already inserted stay in the table.
    ''' </summary>
    Public Sub pReadFileToDB(ByVal iPath As String, ByVal iSeperator As String,
                            ByVal iTestFlag As Boolean, ByVal iTitleFlag As Boolean, ByVal iArtistFlag As Boolean,
                            ByVal iProducerFlag As Boolean, ByVal iAlbumFlag As Boolean, ByVal iCategoryFlag As Boolean,
                            ByVal iRateFlag As Boolean, ByVal iTypeFlag As Boolean, ByVal iTrack_NumberFlag As Boolean,
                            ByVal iPlay_TimeFlag As Boolean, ByVal iYear_ReleasedFlag As Boolean, ByVal iStudioFlag As Boolean,
                            ByVal iLyrics_byFlag As Boolean, ByVal iMusic_byFlag As Boolean, ByVal iSearchFlag As Boolean,
                            ByVal iRemarksFlag As Boolean, ByVal iImageFlag As Boolean)
        Dim iPiece As Short
        Dim lineCount As Integer = 0
        Dim ImportFlag As Boolean
        Dim lineTxt As String
        Dim iAlbum As String
        Dim iArtist As String
        Dim iCategoryId As Integer
        Dim iCategoryDescription As String
        Dim iRateId As Integer
        Dim iRateDescription As String
        Dim iTypeDescription As String
        Dim iTypeId As Integer
        Dim iYear_Released As Short
        Dim iLyrics_by As String
        Dim iMusic_by As String
        Dim iPlay_Time As Double
        Dim iProducer As String
        Dim iRemarks As String
        Dim iSearch As String
        Dim iStudio As String
        Dim iTitle As String
        Dim iTrack_Number As Short
        Dim iImage As String
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmdInsert As SqlCeCommand = mycn.CreateCommand()
        Dim cmdCategorySearch As SqlCeCommand = mycn.CreateCommand()
        Dim cmdTypeSearch As SqlCeCommand = mycn.CreateCommand()
        Dim cmdRateSearch As SqlCeCommand = mycn.CreateCommand()
        Dim lString As String

        If iTestFlag = False Then
            ' The insert and the three lookup queries are built once and reused for every line;
            ' only the parameter values change. The ? placeholders are filled by position, so the
            ' parameters are added in the column order of the Insert text, where type comes before
            ' rate.
            cmdInsert.CommandText = "Insert into tRecords(iTitle,iArtist,iProducer,iAlbum,iCategoryId,iTypeId,iRateId, iTrack_Number,iPlay_Time,iYear_Released,iStudio,iLyrics_By,iMusic_By,iSearch,iRemarks,iImage)Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmdInsert.Parameters.Add(New SqlCeParameter("iTitle", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iArtist", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iProducer", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iAlbum", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iCategoryId", SqlDbType.Int))
            cmdInsert.Parameters.Add(New SqlCeParameter("iTypeId", SqlDbType.Int))
            cmdInsert.Parameters.Add(New SqlCeParameter("iRateId", SqlDbType.Int))
            cmdInsert.Parameters.Add(New SqlCeParameter("iTrack_Number", SqlDbType.Int))
            cmdInsert.Parameters.Add(New SqlCeParameter("iPlay_Time", SqlDbType.Money))
            cmdInsert.Parameters.Add(New SqlCeParameter("iYear_Released", SqlDbType.Int))
            cmdInsert.Parameters.Add(New SqlCeParameter("iStudio", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iLyrics_by", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iMusic_by", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iSearch", SqlDbType.NVarChar, 50))
            cmdInsert.Parameters.Add(New SqlCeParameter("iRemarks", SqlDbType.NVarChar, 200))
            cmdInsert.Parameters.Add(New SqlCeParameter("iImage", SqlDbType.NVarChar, 200))
            ' Each lookup returns the id whose description matches the text from the file,
            ' compared as the database compares strings.
            cmdCategorySearch.CommandText = "Select iCategoryId From tCategory Where iDescription=?"
            cmdCategorySearch.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
            cmdTypeSearch.CommandText = "Select iTypeId From tType Where iDescription=?"
            cmdTypeSearch.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
            cmdRateSearch.CommandText = "Select iRateId From tRate Where iDescription=?"
            cmdRateSearch.Parameters.Add(New SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
            ' The connection is opened only for a real import, so a test run needs no database.
            mycn.Open()

        End If
        Dim objReader As System.IO.StreamReader = Nothing
        Try
            ' Opening the reader inside Try sends a missing or locked file to the general handler,
            ' which reports Line No:0.
            objReader = New System.IO.StreamReader(iPath)
            ImportFlag = True
            ShowWaitCursor(True)
            ' Peek gives -1 at end of file. An empty line clears ImportFlag, which also ends the
            ' loop.
            Do While objReader.Peek() >= 0 And ImportFlag
                ' lineCount includes the line being processed, so the handlers below report the
                ' number of the line that failed. The empty line that ends the loop is taken
                ' off again, so the count is that of the lines read.
                lineCount = lineCount + 1
                lineTxt = objReader.ReadLine
                If lineTxt = "" Then
                    ImportFlag = False
                    lineCount = lineCount - 1
                Else
                    ' Appending the separator terminates the last field too, since fGetPiece does
                    ' not count the text after the final separator. "Song;Singer" becomes
                    ' "Song;Singer;", which splits into Song, Singer and an empty tail, giving
                    ' pieces 1 and 2.
                    lineTxt &= iSeperator
                    iPiece = 1
                    ' Title is always the first field. iPiece moves on only for flagged fields, so
                    ' the file must hold just the flagged fields, in the order read below. With
                    ' only Artist and Year flagged, the line "Song;Singer;1999" takes Artist from
                    ' piece 2 and Year from piece 3.
                    iTitle = fGetPiece(lineTxt, iPiece, iSeperator)
                    If iArtistFlag = True Then
                        iPiece += 1
                        iArtist = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iArtist = ""
                    End If
                    If iProducerFlag = True Then
                        iPiece += 1
                        iProducer = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iProducer = ""
                    End If
                    If iAlbumFlag = True Then
                        iPiece += 1
                        iAlbum = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iAlbum = ""
                    End If
                    If iCategoryFlag = True Then
                        iPiece += 1
                        ' Lookup descriptions are cut to 30 characters before the search.
                        iCategoryDescription = Left(fGetPiece(lineTxt, iPiece, iSeperator), 30)
                        If iTestFlag = False Then
                            cmdCategorySearch.Parameters("iDescription").Value = iCategoryDescription
                            cmdCategorySearch.Prepare()
                            ' A description not on file returns no row, so ExecuteScalar gives
                            ' Nothing and CInt makes it 0. The next line then turns it into id 1.
                            iCategoryId = CInt(cmdCategorySearch.ExecuteScalar)
                        End If
                        ' In a test run no search is made. The id starts at 0 and becomes 1, so it
                        ' is 1 on every line.
                        If iCategoryId = 0 Or IsNumeric(iCategoryId) = False Then iCategoryId = 1
                    Else
                        iCategoryId = 1
                    End If
                    If iRateFlag = True Then
                        iPiece += 1
                        iRateDescription = Left(fGetPiece(lineTxt, iPiece, iSeperator), 30)
                        If iTestFlag = False Then
                            cmdRateSearch.Parameters("iDescription").Value = iRateDescription
                            cmdRateSearch.Prepare()
                            iRateId = CInt(cmdRateSearch.ExecuteScalar)
                        End If
                        ' A rating not on file falls back to id 1 in the same way.
                        If iRateId = 0 Or IsNumeric(iRateId) = False Then iRateId = 1
                    Else
                        iRateId = 1
                    End If
                    If iTypeFlag = True Then
                        iPiece += 1
                        iTypeDescription = Left(fGetPiece(lineTxt, iPiece, iSeperator), 30)
                        If iTestFlag = False Then
                            cmdTypeSearch.Parameters("iDescription").Value = iTypeDescription
                            cmdTypeSearch.Prepare()
                            iTypeId = CInt(cmdTypeSearch.ExecuteScalar)
                        End If
                        ' A type not on file falls back to id 1 in the same way.
                        If iTypeId = 0 Or IsNumeric(iTypeId) = False Then iTypeId = 1
                    Else
                        iTypeId = 1
                    End If
                    If iTrack_NumberFlag = True Then
                        iPiece += 1
                        lString = fGetPiece(lineTxt, iPiece, iSeperator)
                        ' A field that is not numeric, including an empty one, gives 0 instead of
                        ' an error.
                        If IsNumeric(lString) Then
                            ' iTrack_Number is a Short. A value above 32767 makes the assignment
                            ' throw OverflowException, which the last handler reports with the
                            ' current line number. The same holds for iYear_Released.
                            iTrack_Number = CInt(lString)
                        Else
                            iTrack_Number = 0
                        End If
                    Else
                        iTrack_Number = 0
                    End If
                    If iPlay_TimeFlag = True Then
                        iPiece += 1
                        lString = fGetPiece(lineTxt, iPiece, iSeperator)
                        If IsNumeric(lString) Then
                            ' CDbl follows the current culture, so the decimal separator in the
                            ' file must match it. Where the point is the separator, "3.45" becomes
                            ' 3.45.
                            iPlay_Time = CDbl(lString)
                        Else
                            iPlay_Time = 0
                        End If
                    Else
                        iPlay_Time = 0.0
                    End If
                    If iYear_ReleasedFlag = True Then
                        iPiece += 1
                        lString = fGetPiece(lineTxt, iPiece, iSeperator)
                        If IsNumeric(lString) Then
                            ' A year given as text, for example "unknown", is stored as 0.
                            iYear_Released = CInt(lString)
                        Else
                            iYear_Released = 0
                        End If
                    Else
                        iYear_Released = 0
                    End If
                    If iStudioFlag = True Then
                        iPiece += 1
                        iStudio = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iStudio = ""
                    End If
                    If iLyrics_byFlag = True Then
                        iPiece += 1
                        iLyrics_by = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iLyrics_by = ""
                    End If
                    If iMusic_byFlag = True Then
                        iPiece += 1
                        iMusic_by = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iMusic_by = ""
                    End If
                    If iSearchFlag = True Then
                        iPiece += 1
                        iSearch = Left(fGetPiece(lineTxt, iPiece, iSeperator), 50)
                    Else
                        iSearch = ""
                    End If
                    If iRemarksFlag = True Then
                        iPiece += 1
                        ' Remarks are cut to 100 characters and Image to 200 before binding.
                        iRemarks = Left(fGetPiece(lineTxt, iPiece, iSeperator), 100)
                    Else
                        iRemarks = ""
                    End If
                    If iImageFlag = True Then
                        iPiece += 1
                        iImage = Left(fGetPiece(lineTxt, iPiece, iSeperator), 200)
                    Else
                        iImage = ""
                    End If
                    ' An empty line takes the other branch, so ImportFlag is always True here and
                    ' only the test flag decides whether to insert.
                    If ImportFlag = True And iTestFlag = False Then
                        cmdInsert.Parameters("iTitle").Value = iTitle
                        cmdInsert.Parameters("iArtist").Value = iArtist
                        cmdInsert.Parameters("iProducer").Value = iProducer
                        cmdInsert.Parameters("iAlbum").Value = iAlbum
                        cmdInsert.Parameters("iCategoryId").Value = iCategoryId
                        cmdInsert.Parameters("iRateId").Value = iRateId
                        cmdInsert.Parameters("iTypeId").Value = iTypeId
                        cmdInsert.Parameters("iTrack_Number").Value = iTrack_Number
                        cmdInsert.Parameters("iPlay_Time").Value = iPlay_Time
                        cmdInsert.Parameters("iYear_Released").Value = iYear_Released
                        cmdInsert.Parameters("iStudio").Value = iStudio
                        cmdInsert.Parameters("iLyrics_by").Value = iLyrics_by
                        cmdInsert.Parameters("iMusic_by").Value = iMusic_by
                        cmdInsert.Parameters("iSearch").Value = iSearch
                        cmdInsert.Parameters("iRemarks").Value = iRemarks
                        cmdInsert.Parameters("iImage").Value = iImage
                        ' Prepare runs on every line. The parameters keep their declared types,
                        ' and only their values are replaced.
                        cmdInsert.Prepare()
                        cmdInsert.ExecuteNonQuery()
                    End If
                End If
            Loop
            ' The count shown is the number of non-empty lines handled. For a real import that
            ' equals the number of rows inserted.
            objReader.Close()
            ShowWaitCursor(False)
            If iTestFlag = True Then
                MsgBox("Test Importation completed successfully!" & vbCr & "Lines processed:" & lineCount, MsgBoxStyle.OKOnly, gvMsgHeader)
            Else
                MsgBox("Importation completed successfully!" & vbCr & "Records imported:" & lineCount, MsgBoxStyle.OKOnly, gvMsgHeader)
            End If
        Catch ex As FormatException
            ShowWaitCursor(False)
            MsgBox((ex.Message & vbCr & "Line No:") & lineCount, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            ' A database error, such as a value too long for its column, is reported with the line
            ' that caused it. Rows inserted before that line remain.
            MsgBox(ex.Message & vbCr & "Line No:" & lineCount, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            ' Any other failure ends up here. One case is fGetPiece's ArgumentOutOfRangeException
            ' when a line holds fewer fields than the flags expect.
            MsgBox("An error has been encountered." & vbCr & " Check format, sequence and number of fields. " & vbCr & " Line No:" & lineCount, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            ' The file is let go when a line fails as well. The connection was opened only for a
            ' real import.
            If objReader IsNot Nothing Then objReader.Close()
            If iTestFlag = False Then mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The MyPiece-th piece of MyLine, counted from 1, each piece ended by MySeperator. Asking
    ''' for a piece the line does not have raises an error.
    ''' </summary>
    Public Function fGetPiece(ByVal MyLine As String, ByVal MyPiece As Integer, ByVal MySeperator As String) As String
        ' StringSplitOptions.None keeps empty pieces, so two separators in a row give an empty
        ' field rather than shifting the rest. "A;;C;" has piece 1 A, piece 2 empty and piece 3 C.
        Dim MyPieces As String() = MyLine.Split(New String() {MySeperator}, StringSplitOptions.None)
        ' What follows the last separator ends no piece.
        If MyPiece < 1 Or MyPiece > MyPieces.Length - 1 Then
            Throw New ArgumentOutOfRangeException("MyPiece", "The line has no piece " & MyPiece & ".")
        End If
        Return MyPieces(MyPiece - 1)
    End Function
    ''' <summary>
    ''' Returns False when the value in column MyKeyField is already used by another row of
    ''' MyTableName. Table and column names are put into the SQL text, so they must come from the
    ''' code. A Nothing value is matched as an empty string.
    ''' </summary>
    Public Function fCheckRecord(ByVal MyTableName As String, ByVal MyField As String, ByVal MyKeyValue As String, ByVal MyKeyField As String, ByVal MyRecordId As Integer) As Boolean
        Dim iholder As Integer
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()

        ' ExecuteScalar returns MyField from the first matching row. MyField must name the integer
        ' id column for the comparison with MyRecordId below.
        cmd.CommandText = "Select " & MyField & " from " & MyTableName & " Where " & MyKeyField & "=?"
        cmd.Parameters.Add(New SqlCeParameter("iKeyValue", If(MyKeyValue, "")))
        Try
            mycn.Open()
            ' When no row matches, ExecuteScalar gives Nothing and CInt turns it into 0, which
            ' means the value is free.
            iholder = CInt(cmd.ExecuteScalar())
            ' gvInputMode decides the check. On "Insert", any match refuses. On "Edit", a match
            ' refuses only when it belongs to another row: editing record 4 to a description held
            ' by record 7 returns 7, so False, while keeping its own description returns 4 and
            ' passes.
            If iholder > 0 And gvInputMode = "Insert" Then
                MsgBox("Description already on file.", MsgBoxStyle.OKOnly, gvMsgHeader)
                Return False
            ElseIf iholder > 0 And gvInputMode = "Edit" And iholder <> MyRecordId Then
                MsgBox("Description already on file.", MsgBoxStyle.OKOnly, gvMsgHeader)
                Return False
            Else
                ' A free value passes, and so does any gvInputMode other than "Insert" or "Edit".
                Return True
            End If
        Catch ex As SqlCeException
            ' After an error the function ends without a Return, so it yields False, the Boolean
            ' default.
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns the id of the first row whose MyKeyField equals the value, or 0 when none matches or
    ''' the query fails.
    ''' </summary>
    Public Function fRetrieveId(ByVal MyTableName As String, ByVal MyField As String, ByVal MyKeyValue As String, ByVal MyKeyField As String) As Integer
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        ' Only the key value is a parameter. MyTableName, MyField and MyKeyField are put into the
        ' text unquoted, so they must be column and table names known to the code.
        cmd.CommandText = "Select " & MyField & " from " & MyTableName & " Where " & MyKeyField & "=?"
        cmd.Parameters.Add(New SqlCeParameter("iKeyValue", If(MyKeyValue, "")))
        Try
            mycn.Open()
            ' When no row matches, CInt(Nothing) gives 0. A caller can therefore treat 0 as "not
            ' on file", since identity ids start at 1.
            Return CInt(cmd.ExecuteScalar())
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Function
    ''' <summary>
    ''' "Insert" adds a row; any other MyInputType updates the rows where MyKeyField equals
    ''' MyKeyValue. Placeholders are positional: the new value comes first and the key second,
    ''' matching the Set and Where order.
    ''' </summary>
    Public Sub pUpdateDbMaintenance(ByVal MyInputType As String, ByVal MyTableName As String, ByVal MyField As String, ByVal MyFieldValue As String, ByVal MyKeyValue As String, ByVal MyKeyField As String)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()

        If MyInputType = "Insert" Then
            cmd.CommandText = "Insert into " & MyTableName & " ( " & MyField & " ) Values ( ?)"
        Else
            cmd.CommandText = "Update " & MyTableName & " Set " & MyField & "=? Where " & MyKeyField & "=?"
        End If
        ' A Nothing value is sent as an empty string, so a missing value writes an empty
        ' description instead of null.
        cmd.Parameters.Add(New SqlCeParameter("iFieldValue", If(MyFieldValue, "")))
        If MyInputType <> "Insert" Then
            cmd.Parameters.Add(New SqlCeParameter("iKeyValue", If(MyKeyValue, "")))
        End If
        Try
            mycn.Open()
            cmd.ExecuteNonQuery()
            ' The same message follows inserts and updates. An update whose key matches no row
            ' also shows it.
            MsgBox("Record updated!", MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs SQLText as given and loads the rows it returns into the tRecords table of the shared
    ''' dataset dsMusic. Callers build the whole statement, columns included.
    ''' </summary>
    Public Function fSearchDB(ByVal SQLText As String) As Boolean
        Try
            Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
            ' The adapter is given a closed connection, so Fill opens it and closes it again by
            ' itself.
            Dim da As New SqlCeDataAdapter(SQLText, mycn)
            ' A search that finds no row returns False, so its callers say "No records found.".
            Return da.Fill(dsMusic, "tRecords") > 0
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox("Unable to complete search." & vbCr & "Check search parameters.", MsgBoxStyle.OKOnly, gvMsgHeader)
            Return False
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox("Unable to complete search." & vbCr & "Check search parameters.", MsgBoxStyle.OKOnly, gvMsgHeader)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Compacts the current database, first copying it to "bk_" plus the database name in
    ''' gvCurrentFolder when MyValue is True. It returns True and shows a message on success. On
    ''' failure it returns False without any message, so the caller must report it.
    ''' </summary>
    Public Function pCompactDb(ByVal MyValue As Boolean) As Boolean
        Dim en As New SqlCeEngine("DataSource=" & gvCurrentDatabase)
        Dim MyMsg As String
        Try
            ShowWaitCursor(True)
            MyMsg = "Database compacted successfully!'"
            If MyValue Then
                ' An older backup is deleted first, since File.Copy with two arguments does not
                ' overwrite an existing file.
                If File.Exists(gvCurrentFolder & "bk_" & gvDatabaseName) Then
                    File.Delete(gvCurrentFolder & "bk_" & gvDatabaseName)
                End If
                File.Copy(gvCurrentDatabase, gvCurrentFolder & "bk_" & gvDatabaseName)
                MyMsg = "Database backed up and compacted successfully!"
            End If

            ' Compact writes a compacted copy to a new file with ".tmp" added to the name, and the
            ' original stays untouched until this succeeds.
            en.Compact("DataSource=" & gvCurrentDatabase & ".tmp")
            ' The engine is released before the original file is deleted.
            en.Dispose()
            ' Delete then Move replaces the original with the compacted copy. A failure between
            ' the two leaves only the .tmp file, plus the backup if one was made.
            File.Delete(gvCurrentDatabase)
            File.Move(gvCurrentDatabase & ".tmp", gvCurrentDatabase)
            ShowWaitCursor(False)
            MsgBox(MyMsg, MsgBoxStyle.OKOnly, gvMsgHeader)
            Return True
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            Return False
        Catch ex As Exception
            ShowWaitCursor(False)
            Return False
        Finally
            en.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Inserts a record into tRecords when iUpdateType is "Insert" and updates the record with id
    ''' iRecordId when it is "Edit". Values are bound through parameters added in placeholder order,
    ''' with Remarks before Search in both statements.
    ''' </summary>
    Public Sub pUpdateDbDetails(ByVal iUpdateType As String, ByVal iTitle As String, ByVal iArtist As String, ByVal iProducer As String, ByVal iAlbum As String, ByVal iCategoryId As Integer, ByVal iRateId As Integer, ByVal iTypeId As Integer, ByVal iTrack_Number As Integer, ByVal iPlay_Time As Double, ByVal iYear_Released As Integer, ByVal iStudio As String, ByVal iLyrics_by As String, ByVal iMusic_by As String, ByVal iRemarks As String, ByVal iSearch As String, ByVal iImage As String, ByVal iRecordId As Integer)
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmdUpSert As SqlCeCommand = mycn.CreateCommand()
        If iUpdateType = "Insert" Then
            cmdUpSert.CommandText = "Insert into tRecords(iTitle,iArtist,iProducer,iAlbum,iCategoryId,iRateId,iTypeId,iTrack_Number,iPlay_Time,iYear_Released,iStudio,iLyrics_by,iMusic_by,iRemarks,iSearch,iImage)Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        Else
            cmdUpSert.CommandText = "Update tRecords Set iTitle=?,iArtist=?,iProducer=?,iAlbum=?,iCategoryId=?,iRateId=?,iTypeId=?,iTrack_Number=?,iPlay_time=?,iYear_Released=?,iStudio=?,iLyrics_by=?,iMusic_by=?,iRemarks=?,iSearch=?,iImage=? Where iRecordId=?"
        End If
        ' The sizes match the tRecords columns pCreateDB creates, 50 for most text and 200 for
        ' Remarks and Image.
        cmdUpSert.Parameters.Add(New SqlCeParameter("iTitle", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iArtist", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iProducer", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iAlbum", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iCategoryId", SqlDbType.Int))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iRateId", SqlDbType.Int))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iTypeId", SqlDbType.Int))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iTrack_Number", SqlDbType.Int))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iPlay_Time", SqlDbType.Money))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iYear_Released", SqlDbType.Int))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iStudio", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iLyrics_by", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iMusic_by", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iRemarks", SqlDbType.NVarChar, 200))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iSearch", SqlDbType.NVarChar, 50))
        cmdUpSert.Parameters.Add(New SqlCeParameter("iImage", SqlDbType.NVarChar, 200))
        If iUpdateType = "Edit" Then
            ' Edit adds the record id last, for the placeholder in the Where clause. An insert
            ' never uses iRecordId.
            cmdUpSert.Parameters.Add(New SqlCeParameter("iRecordId", SqlDbType.Int))
        End If
        mycn.Open()
        Try
            cmdUpSert.Parameters("iTitle").Value = iTitle
            cmdUpSert.Parameters("iArtist").Value = iArtist
            cmdUpSert.Parameters("iProducer").Value = iProducer
            cmdUpSert.Parameters("iAlbum").Value = iAlbum
            cmdUpSert.Parameters("iCategoryId").Value = iCategoryId
            cmdUpSert.Parameters("iRateId").Value = iRateId
            cmdUpSert.Parameters("iTypeId").Value = iTypeId
            cmdUpSert.Parameters("iTrack_Number").Value = iTrack_Number
            cmdUpSert.Parameters("iPlay_time").Value = iPlay_Time
            cmdUpSert.Parameters("iYear_Released").Value = iYear_Released
            cmdUpSert.Parameters("iStudio").Value = iStudio
            cmdUpSert.Parameters("ilyrics_by").Value = iLyrics_by
            cmdUpSert.Parameters("iMusic_by").Value = iMusic_by
            cmdUpSert.Parameters("iRemarks").Value = iRemarks
            cmdUpSert.Parameters("iSearch").Value = iSearch
            cmdUpSert.Parameters("iImage").Value = iImage
            If iUpdateType = "Edit" Then
                cmdUpSert.Parameters("iRecordId").Value = iRecordId
            End If
            cmdUpSert.Prepare()

            cmdUpSert.ExecuteNonQuery()
            ' The wait cursor is cleared here, since the caller may have turned it on before
            ' saving.
            ShowWaitCursor(False)
            MsgBox("Record updated successfully!", MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a serial code. When it equals gvSerialA, gvSerialB or gvSerialC, the matching
    ''' gvSerial1, gvSerial2 or gvSerial3 is stored through WriteVersion, and pdbVersion later
    ''' compares that stored value. Any other entry returns False with no message.
    ''' </summary>
    Public Function fDbRegister() As Boolean
        Dim mySerialCode As String = InputBox("Serial No.", "Registration", "")
        Dim MyData As String = Nothing
        If mySerialCode = gvSerialA Or mySerialCode = gvSerialB Or mySerialCode = gvSerialC Then
            If mySerialCode = gvSerialA Then
                MyData = gvSerial1
            ElseIf mySerialCode = gvSerialB Then
                MyData = gvSerial2
            ElseIf mySerialCode = gvSerialC Then
                MyData = gvSerial3
            End If
            Try
                ' Returns True only after the value has been written. A failed write shows the
                ' error and returns False.
                WriteVersion(MyData)
                Return True
            Catch ex As Exception
                ShowWaitCursor(False)
                fDbRegister = False
                MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
            End Try

        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Deletes the record from the database and, when MyRowIndex is 0 or more, the row at that
    ''' index in dtRecords' default view, the order the grid shows, so the index must point to the
    ''' same record. An id that matches nothing still reports success.
    ''' </summary>
    Public Function pDBDeleteRecord(ByVal MyRecordId As Integer, ByVal MyRowIndex As Integer) As Boolean
        Dim MyRow As DataRow
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        ' MyRecordId is an Integer, so the text put into the statement holds only digits and at
        ' most a minus sign.
        cmd.CommandText = "Delete from trecords Where iRecordId = " & CStr(MyRecordId)

        Try
            mycn.Open()
            cmd.ExecuteNonQuery()
            ' The cached row is removed only after the database delete has run. Passing -1 leaves
            ' dtRecords unchanged.
            If MyRowIndex > -1 Then
                ' DefaultView follows any sort or filter set on it, so index 0 is the first row
                ' shown, not the first row stored.
                MyRow = dtRecords.DefaultView(MyRowIndex).Row
                dtRecords.Rows.Remove(MyRow)
            End If
            MsgBox("Record deleted!", MsgBoxStyle.OKOnly, gvMsgHeader)
            Return True
        Catch ex As SqlCeException
            ShowWaitCursor(False)
            pDBDeleteRecord = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            pDBDeleteRecord = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes rows of dtRecords to a text file the user picks: a header line, then one line per
    ''' record with each field followed by gvSeperator. When MyRecord is above 0, only that record
    ''' is written. When it is 0 or less, every row held in dtRecords is written, which reads the
    ''' cached table, not the database.
    ''' </summary>
    Public Sub gpDbExport(ByVal MyRecord As Integer)
        Dim MyRow As DataRow
        Dim iMyDetail As String
        Dim iFilter As String
        Try
            Dim FileDialog As New SaveFileDialog
            FileDialog.Filter = "txt files (*.txt)|*.txt"
            If FileDialog.ShowDialog = DialogResult.OK Then
                ShowWaitCursor(True)
                Dim sw As New StreamWriter(FileDialog.FileName)
                If Not sw Is Nothing Then
                    ' The header always uses commas and ends with one, whatever gvSeperator is.
                    iMyDetail = "Title,Artist,Producer,Album,Category,Rating,Type,Track No.,Play Time,Year Released,Studio,Lyrics by,Music by,Remarks,Search,Image,RecordId,"
                    sw.WriteLine(iMyDetail)
                    If MyRecord > 0 Then
                        iFilter = "iRecordId=" & CStr(MyRecord)
                        ' Select returns only the rows whose iRecordId equals MyRecord. If that
                        ' record is not loaded, the file holds just the header.
                        For Each MyRow In dtRecords.Select(iFilter)
                            ' Null columns become empty text through ToString. The order puts
                            ' Remarks before Search and the record id last, while pReadFileToDB
                            ' reads Search before Remarks and has no id field. The description
                            ' columns must exist in dtRecords.
                            iMyDetail = MyRow.Item("iTitle").ToString & gvSeperator _
                            & MyRow.Item("iArtist").ToString & gvSeperator _
                            & MyRow.Item("iProducer").ToString & gvSeperator _
                            & MyRow.Item("iAlbum").ToString & gvSeperator _
                            & MyRow.Item("iCategoryDescription").ToString & gvSeperator _
                            & MyRow.Item("iRateDescription").ToString & gvSeperator _
                            & MyRow.Item("iTypeDescription").ToString & gvSeperator _
                            & MyRow.Item("iTrack_Number").ToString & gvSeperator _
                            & MyRow.Item("iPlay_Time").ToString & gvSeperator _
                            & MyRow.Item("iYear_Released").ToString & gvSeperator _
                            & MyRow.Item("iStudio").ToString & gvSeperator _
                            & MyRow.Item("iLyrics_by").ToString & gvSeperator _
                            & MyRow.Item("iMusic_by").ToString & gvSeperator _
                            & MyRow.Item("iRemarks").ToString & gvSeperator _
                            & MyRow.Item("iSearch").ToString & gvSeperator _
                            & MyRow.Item("iImage").ToString & gvSeperator _
                            & MyRow.Item("iRecordId").ToString & gvSeperator

                            sw.WriteLine(iMyDetail)

                        Next
                    Else
                        ' Rows are written in stored order, not in the order the grid shows.
                        For Each MyRow In dtRecords.Rows
                            iMyDetail = MyRow.Item("iTitle").ToString & gvSeperator _
            & MyRow.Item("iArtist").ToString & gvSeperator _
            & MyRow.Item("iProducer").ToString & gvSeperator _
            & MyRow.Item("iAlbum").ToString & gvSeperator _
            & MyRow.Item("iCategoryDescription").ToString & gvSeperator _
            & MyRow.Item("iRateDescription").ToString & gvSeperator _
            & MyRow.Item("iTypeDescription").ToString & gvSeperator _
            & MyRow.Item("iTrack_Number").ToString & gvSeperator _
            & MyRow.Item("iPlay_Time").ToString & gvSeperator _
            & MyRow.Item("iYear_Released").ToString & gvSeperator _
            & MyRow.Item("iStudio").ToString & gvSeperator _
            & MyRow.Item("iLyrics_by").ToString & gvSeperator _
            & MyRow.Item("iMusic_by").ToString & gvSeperator _
            & MyRow.Item("iRemarks").ToString & gvSeperator _
            & MyRow.Item("iSearch").ToString & gvSeperator _
            & MyRow.Item("iImage").ToString & gvSeperator _
            & MyRow.Item("iRecordId").ToString & gvSeperator

                            sw.WriteLine(iMyDetail)

                        Next
                    End If
                    sw.Close()
                    ShowWaitCursor(False)
                    MsgBox("File exported successfully.", MsgBoxStyle.OKOnly, gvMsgHeader)
                End If
            End If
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user choose a .sdf file name and passes it to SetPath, returning what SetPath
    ''' returns. A cancelled dialog or an error returns False, the default value of the function.
    ''' </summary>
    Public Function gpDBPath() As Boolean
        Try
            Dim FileDialog As New SaveFileDialog
            FileDialog.Filter = "sdf files (*.sdf)|*.sdf"
            If FileDialog.ShowDialog = DialogResult.OK Then
                ShowWaitCursor(True)
                If SetPath(FileDialog.FileName) Then
                    gpDBPath = True
                Else
                    gpDBPath = False
                End If
                ShowWaitCursor(False)
            End If
        Catch ex As Exception
            ShowWaitCursor(False)
            gpDBPath = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try

    End Function
    ''' <summary>
    ''' After the user confirms, moves the current database file to data.sdf in gvApplicationPath
    ''' and saves that location through WritePath. It then points the three path globals at it.
    ''' Answering No returns False, the default.
    ''' </summary>
    Public Function gpDBDefaultPath() As Boolean
        Dim MyMsg As String
        Try
            MyMsg = "This action will change database path and name to original settings." & vbCr & "Ok to continue?"
            If MsgBox(MyMsg, MsgBoxStyle.YesNo, gvMsgHeader) = MsgBoxResult.Yes Then
                ShowWaitCursor(True)
                ' The move comes first. If it fails, for instance because a file of that name
                ' already exists, the saved path and the globals stay as they were.
                File.Move(gvCurrentDatabase, gvApplicationPath & "data.sdf")
                WritePath(gvApplicationPath, "data.sdf")
                gvCurrentFolder = gvApplicationPath
                gvDatabaseName = "data.sdf"
                ' gvCurrentDatabase is rebuilt from the other two globals, the same way
                ' pCheckForDB builds it.
                gvCurrentDatabase = gvCurrentFolder & gvDatabaseName
                ShowWaitCursor(False)
                Return True
            End If
        Catch ex As Exception
            ShowWaitCursor(False)
            gpDBDefaultPath = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        End Try
    End Function
    ''' <summary>
    ''' Deletes lookup row MyRecordId from MyTableType only when no record in tRecords still uses
    ''' it. MyFieldName appears in both statements, so it must name the id column both tables share,
    ''' such as iCategoryId.
    ''' </summary>
    Public Function gfDBDeleteMaintRecord(ByVal MyRecordId As Integer, _
                                           ByRef MyTableType As String, ByVal MyFieldName As String) As Boolean
        Dim iCount As Integer
        Dim mycn As New SqlCeConnection("DataSource=" & gvCurrentDatabase)
        Dim cmd As SqlCeCommand = mycn.CreateCommand()
        ' With MyFieldName iRateId and MyRecordId 3, the count is the number of records rated with
        ' id 3. Any count above 0 refuses the delete.
        cmd.CommandText = "Select Count(*) from trecords Where " & MyFieldName & " = " & CStr(MyRecordId)

        Try
            mycn.Open()
            iCount = CInt(cmd.ExecuteScalar())
            If iCount > 0 Then
                MsgBox("Record cannot be deleted as it is being used.", MsgBoxStyle.OKOnly, gvMsgHeader)
                Return False
            Else
                ' The same command and the still-open connection are reused for the delete.
                cmd.CommandText = "Delete from " & MyTableType & " Where " & MyFieldName & " = " & CStr(MyRecordId)
                cmd.ExecuteNonQuery()
                MsgBox("Record deleted!", MsgBoxStyle.OKOnly, gvMsgHeader)
                Return True
            End If

        Catch ex As SqlCeException
            ShowWaitCursor(False)
            ' A failed count or delete shows the error and returns False, so the caller can keep
            ' the row in its list.
            gfDBDeleteMaintRecord = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            gfDBDeleteMaintRecord = False
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, gvMsgHeader)
        Finally
            mycn.Close()
        End Try
    End Function
End Module
