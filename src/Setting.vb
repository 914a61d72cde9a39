Imports System.IO

''' <summary>
''' The program's settings file beside the program (gvApplicationPath): one line each for the
''' database folder, the database name and the registration value. The trial counts its days from
''' the file's creation date, which this machine may read as its last write time, so a write keeps
''' the file's dates as they were.
''' </summary>
Module Setting
    Public Function GetFileName() As String
        Return gvApplicationPath & "settings.txt"
    End Function

    ''' <summary>
    ''' Reads the stored database folder and name into gvCurrentFolder and gvDatabaseName. On the
    ''' first start there is no file yet: it is written with the current ones.
    ''' </summary>
    Public Sub GetPath()
        If Not File.Exists(GetFileName()) Then
            WriteSettings(gvCurrentFolder, gvDatabaseName, "")
        End If
        Dim Lines As String() = File.ReadAllLines(GetFileName())
        gvCurrentFolder = Lines(0)
        gvDatabaseName = Lines(1)
    End Sub

    Public Sub WritePath(ByVal Folder As String, ByVal DatabaseName As String)
        WriteSettings(Folder, DatabaseName, GetVersion())
    End Sub

    ''' <summary>
    ''' Moves the current database to MyFile, stores its folder and name, and points the program at
    ''' it.
    ''' </summary>
    Public Function SetPath(ByVal MyFile As String) As Boolean
        Dim Folder As String = Path.GetDirectoryName(MyFile) & Path.DirectorySeparatorChar
        File.Move(gvCurrentDatabase, MyFile)
        WritePath(Folder, Path.GetFileName(MyFile))
        gvCurrentFolder = Folder
        gvDatabaseName = Path.GetFileName(MyFile)
        gvCurrentDatabase = gvCurrentFolder & gvDatabaseName
        Return True
    End Function

    ''' <summary>The stored registration value, "" until the program is registered.</summary>
    Public Function GetVersion() As String
        Return File.ReadAllLines(GetFileName())(2)
    End Function

    Public Sub WriteVersion(ByVal Value As String)
        Dim Lines As String() = File.ReadAllLines(GetFileName())
        WriteSettings(Lines(0), Lines(1), Value)
    End Sub

    Private Sub WriteSettings(ByVal Folder As String, ByVal DatabaseName As String, ByVal Version As String)
        Dim Exists As Boolean = File.Exists(GetFileName())
        Dim Created As Date = File.GetCreationTime(GetFileName())
        Dim Written As Date = File.GetLastWriteTime(GetFileName())
        File.WriteAllLines(GetFileName(), New String() {Folder, DatabaseName, Version})
        If Exists Then
            File.SetCreationTime(GetFileName(), Created)
            File.SetLastWriteTime(GetFileName(), Written)
        End If
    End Sub
End Module
