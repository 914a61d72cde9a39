' Holds the program-wide state shared by the forms: file and folder paths, the current record and
' lookup ids, custom input settings, display text for categories, rates and types, and the
' in-memory DataSet whose single table tRecords holds music records. pGetCurrentFolder fills the
' folder paths from the running assembly. The table starts with no columns, so pDeclareColumns
' must run once before rows are added to tRecords.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlServerCe
Imports Microsoft.VisualBasic

Module Declarations
    Public Const gvFileName As String = "\Windows\mysound.wav"
    Public gvCurrentFolder As String
    Public gvCurrentDatabase As String
    Public gvStoreFolder As String
    Public gvVersionNo As String = "1.02"
    Public gvDemoVersion As Boolean
    Public gvDemoTimeLeft As Integer

    'Custom input settings
    Public gvInputMode As String
    Public gvInputTable As String
    Public gvInputIdField As String
    Public gvInputTextField As String
    'Current ID
    Public gvCurrentId As Integer
    'General variables
    Public gvRecordId As Integer
    Public gvTypeId As Integer 'Type
    Public gvCategoryid As Integer 'Category
    Public gvRateId As Integer 'Rate
    'Main Datset

    Public MyArray As ArrayList
    Public dsMusic As New DataSet("Music")
    ''' <summary>
    ''' dtRecords is the same table object as dsMusic.Tables("tRecords"); it is created empty here
    ''' and gets its columns only from pDeclareColumns.
    ''' </summary>
    Public dtRecords As DataTable = dsMusic.Tables.Add("tRecords")

    Public gvApplicationPath As String
    ''' <summary>
    ''' Entry 0 of each sample list is the "&lt;NA&gt;" placeholder, followed by the selectable
    ''' descriptions; the category list has 14 entries, the rate list 6 and the type list 9.
    ''' </summary>
    Public gvCategorySamples As String() = {"<NA>", "Rock", "Pop", "Heavy Metal", "Classical", "Folk", "Jazz", "Blues", "Rap", "Dance", "Hip Hop", "Punk", "Dark Metal", "Other"}
    Public gvRateSamples As String() = {"<NA>", "Poor", "Average", "Good", "Very Good", "Excellent"}
    Public gvTypeSamples As String() = {"<NA>", "CD", "Mp3", "Wave", "Vinyl 45", "Vinyl 33", "Mini Disk", "Tape", "Other"}
    Public gvMsgHeader As String = "Selnorex Music"

    ''' <summary>
    ''' This is a file name only; callers join it directly to gvCurrentFolder, which relies on that
    ''' folder ending in a backslash.
    ''' </summary>
    Public gvDatabaseName As String = "data.sdf"
    Public gvSeperator As String = ","
    Public gvDemoTimeLimit As Integer = 30

    ''' <summary>
    ''' These column objects are kept globally so other code can reach tRecords columns without
    ''' looking them up by name; they are assigned only in pDeclareColumns and are Nothing before it
    ''' runs.
    ''' </summary>
    Public colItems_RecordId As DataColumn
    Public colItems_Title As DataColumn
    Public colItems_Artist As DataColumn
    Public colItems_Category As DataColumn
    Public colItems_Type As DataColumn
    Public colItems_Rate As DataColumn
    Public colItems_Lyrics_by As DataColumn
    Public colItems_Music_by As DataColumn
    Public colItems_Playing_Time As DataColumn
    Public colItems_Producer As DataColumn
    Public colItems_Studio As DataColumn
    Public colItems_Year_Released As DataColumn
    Public colItems_Track_Number As DataColumn
    Public colItems_Album_Title As DataColumn
    Public colItems_Search As DataColumn
    Public colItems_Remarks As DataColumn
    Public colItems_Image As DataColumn

    'Keys
    Public gvSerial1 As String = "DB.Build:498-564-011"
    Public gvSerial2 As String = "DB.Build:498-654-011"
    Public gvSerial3 As String = "DB.Build:498-546-011"
    Public gvSerialDemo As String = "DB.Build:498-569-011"
    Public gvSerialA As String = "THY6-R4VB-47UI-KUF5"
    Public gvSerialB As String = "1HID-YMK5 –9UTV-ZB5F"
    Public gvSerialC As String = "XG7U-IBG4-3RGH-7JYF"

    ''' <summary>
    ''' Takes the executing assembly's CodeBase and cuts it just after its last backslash, so the
    ''' trailing separator is kept: \Program Files\Music\app.exe becomes \Program Files\Music\. With
    ''' no backslash, LastIndexOf gives -1, the +1 makes it 0, and the result is an empty string.
    ''' gvApplicationPath gets the same value.
    ''' </summary>
    Public Sub pGetCurrentFolder()
        gvCurrentFolder = System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase
        gvCurrentFolder = gvCurrentFolder.Substring(0, gvCurrentFolder.LastIndexOf("\") + 1)
        gvApplicationPath = gvCurrentFolder
    End Sub

    ''' <summary>
    ''' Creates the 17 columns of tRecords and adds them to the table. A second call would fail,
    ''' because new columns with the same names would be added to a table that already has them.
    ''' </summary>
    Public Sub pDeclareColumns()

        ' Column names are stored exactly as written, including iTrack_Numebr, so lookups by name
        ' must match these strings. The type, category and rate columns hold description text
        ' rather than ids.
        colItems_RecordId = New DataColumn("iRecordId", System.Type.GetType("System.Int32"))
        colItems_Album_Title = New DataColumn("iAlbum_Title", System.Type.GetType("System.String"))
        colItems_Artist = New DataColumn("iArtist", System.Type.GetType("System.String"))
        colItems_Image = New DataColumn("iImage", System.Type.GetType("System.String"))
        colItems_Type = New DataColumn("iTypeDescription", System.Type.GetType("System.String"))
        colItems_Category = New DataColumn("iCategoryDescription", System.Type.GetType("System.String"))
        colItems_Rate = New DataColumn("iRateDescription", System.Type.GetType("System.String"))
        colItems_Lyrics_by = New DataColumn("iLyrics_By", System.Type.GetType("System.String"))
        colItems_Music_by = New DataColumn("iMusic_By", System.Type.GetType("System.String"))
        colItems_Playing_Time = New DataColumn("iPlay_Time", System.Type.GetType("System.Decimal"))
        colItems_Producer = New DataColumn("iProducer", System.Type.GetType("System.String"))
        colItems_Remarks = New DataColumn("iRemarks", System.Type.GetType("System.String"))
        colItems_Search = New DataColumn("iSearch", System.Type.GetType("System.String"))
        colItems_Studio = New DataColumn("iStudio", System.Type.GetType("System.String"))
        colItems_Title = New DataColumn("iTitle", System.Type.GetType("System.String"))
        colItems_Track_Number = New DataColumn("iTrack_Numebr", System.Type.GetType("System.Int32"))
        colItems_Year_Released = New DataColumn("iYear_Released", System.Type.GetType("System.Int32"))

        ' Ordinal positions follow this Add order, not the creation order above. For example,
        ' iRecordId is 0, iAlbum_Title is 1, iCategoryDescription is 3, and iYear_Released is last
        ' at 16.
        dsMusic.Tables("tRecords").Columns.Add(colItems_RecordId)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Album_Title)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Artist)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Category)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Image)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Lyrics_by)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Music_by)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Playing_Time)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Producer)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Rate)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Remarks)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Search)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Studio)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Title)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Track_Number)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Type)
        dsMusic.Tables("tRecords").Columns.Add(colItems_Year_Released)
    End Sub

End Module
