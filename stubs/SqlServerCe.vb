' Stand-in for System.Data.SqlServerCe (SQL Server CE, the handheld's database), which cannot be had
' here. It hands the work on to SQLite through Mono.Data.Sqlite, with only the members dalleno calls.
' The given SQL keeps SQL CE's forms; they are turned into SQLite's as each statement runs, so that an
' Identity(1,1) key numbers new rows 1, 2, 3 ... and text compares without regard to case, as SQL CE's
' default collation does.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    ''' <summary>A database error, as the program receives it.</summary>
    Public Class SqlCeException
        Inherits DbException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal inner As Exception)
            MyBase.New(inner.Message, inner)
        End Sub
    End Class

    ''' <summary>A connection to the database file that "DataSource=&lt;file&gt;" names.</summary>
    Public Class SqlCeConnection
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            ' SQL CE opens only a file that exists; SqlCeEngine.CreateDatabase makes a new one.
            Inner = New SqliteConnection("Data Source=" & SqlCeEngine.FileOf(connectionString) & ";FailIfMissing=True")
        End Sub

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand(Me)
        End Function

        Public Sub Open()
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class SqlCeParameter
        Private ReadOnly mName As String
        Private mValue As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            mName = parameterName
            mValue = value
        End Sub

        ' SQLite stores each value with its own type, so the declared type and size are not needed.
        Public Sub New(ByVal parameterName As String, ByVal dbType As SqlDbType)
            mName = parameterName
        End Sub

        Public Sub New(ByVal parameterName As String, ByVal dbType As SqlDbType, ByVal size As Integer)
            mName = parameterName
        End Sub

        Public ReadOnly Property ParameterName() As String
            Get
                Return mName
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal newValue As Object)
                mValue = newValue
            End Set
        End Property
    End Class

    ''' <summary>The parameters in the order they were added, which is the order the ? marks bind in.</summary>
    Public Class SqlCeParameterCollection
        Friend ReadOnly Items As New List(Of SqlCeParameter)

        Public Function Add(ByVal parameter As SqlCeParameter) As SqlCeParameter
            Items.Add(parameter)
            Return parameter
        End Function

        ''' <summary>Looks a parameter up by its name, in any case.</summary>
        Default Public ReadOnly Property Item(ByVal parameterName As String) As SqlCeParameter
            Get
                For Each parameter As SqlCeParameter In Items
                    If String.Equals(parameter.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase) Then Return parameter
                Next
                Throw New IndexOutOfRangeException("No parameter named " & parameterName & ".")
            End Get
        End Property
    End Class

    Public Class SqlCeCommand
        Private ReadOnly mConnection As SqlCeConnection
        Private ReadOnly mParameters As New SqlCeParameterCollection
        Private mCommandText As String

        Friend Sub New(ByVal connection As SqlCeConnection)
            mConnection = connection
        End Sub

        Public Property CommandText() As String
            Get
                Return mCommandText
            End Get
            Set(ByVal value As String)
                mCommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As SqlCeParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        ''' <summary>SQLite prepares each statement as it runs, so there is nothing to do ahead.</summary>
        Public Sub Prepare()
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(command) command.ExecuteNonQuery())
        End Function

        ''' <summary>The first column of the first row, or Nothing where no row matched.</summary>
        Public Function ExecuteScalar() As Object
            Return Run(Function(command) command.ExecuteScalar())
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(Run(Function(command) command.ExecuteReader()))
        End Function

        Private Function Run(Of T)(ByVal work As Func(Of SqliteCommand, T)) As T
            Dim command As New SqliteCommand(SqlCeEngine.ToSqlite(mCommandText), mConnection.Inner)
            For Each parameter As SqlCeParameter In mParameters.Items
                command.Parameters.Add(New SqliteParameter() With {.Value = If(parameter.Value, DBNull.Value)})
            Next
            Try
                Return work(command)
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly mInner As SqliteDataReader

        Friend Sub New(ByVal inner As SqliteDataReader)
            mInner = inner
        End Sub

        Public Function Read() As Boolean
            Return mInner.Read()
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return mInner.GetString(ordinal)
        End Function
    End Class

    Public Class SqlCeDataAdapter
        Private ReadOnly mSelectText As String
        Private ReadOnly mConnection As SqlCeConnection

        Public Sub New(ByVal selectCommandText As String, ByVal connection As SqlCeConnection)
            mSelectText = selectCommandText
            mConnection = connection
        End Sub

        ''' <summary>Adds the selected rows to the named table; returns how many were added.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Using adapter As New SqliteDataAdapter(SqlCeEngine.ToSqlite(mSelectText), mConnection.Inner)
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            Catch ex As SqliteException
                Throw New SqlCeException(ex)
            End Try
        End Function
    End Class

    ''' <summary>Creates and compacts the database file that its connection text names.</summary>
    Public Class SqlCeEngine
        Implements IDisposable

        Private ReadOnly mFile As String

        Public Sub New(ByVal connectionString As String)
            mFile = FileOf(connectionString)
        End Sub

        Public Sub CreateDatabase()
            If IO.File.Exists(mFile) Then Throw New SqlCeException("The database file already exists: " & mFile)
            SqliteConnection.CreateFile(mFile)
        End Sub

        ''' <summary>Writes a compacted copy of the database to the file that destination names.</summary>
        Public Sub Compact(ByVal destinationConnectionString As String)
            Dim destination As String = FileOf(destinationConnectionString)
            If IO.File.Exists(destination) Then Throw New SqlCeException("The destination file already exists: " & destination)
            Dim connection As New SqlCeConnection("DataSource=" & mFile)
            Dim command As SqlCeCommand = connection.CreateCommand()
            command.CommandText = "VACUUM INTO ?"
            command.Parameters.Add(New SqlCeParameter("destination", destination))
            connection.Open()
            Try
                command.ExecuteNonQuery()
            Finally
                connection.Close()
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>The file of a "DataSource=&lt;file&gt;" connection text.</summary>
        Friend Shared Function FileOf(ByVal connectionString As String) As String
            Return connectionString.Substring(connectionString.IndexOf("="c) + 1).Trim()
        End Function

        ''' <summary>Turns SQL CE's forms in a statement into SQLite's.</summary>
        Friend Shared Function ToSqlite(ByVal sql As String) As String
            sql = Regex.Replace(sql, "\bint\s+Identity\s*\(\s*1\s*,\s*1\s*\)\s*Primary\s+Key", "integer primary key autoincrement", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\bnvarchar\s*\(\s*\d+\s*\)", "$0 collate nocase", RegexOptions.IgnoreCase)
        End Function
    End Class

End Namespace
