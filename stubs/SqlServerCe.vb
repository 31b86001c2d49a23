' Replacement for System.Data.SqlServerCe, the handheld's embedded database engine, which can't be
' had here. Only the members the program calls, doing the work through Mono.Data.Sqlite: a database
' is one file, "?" parameters bind by position, the engine's DDL is turned into SQLite's, and errors
' come out as SqlCeException with the engine's message.
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeException
        Inherits Exception

        Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
            MyBase.New(Message, Inner)
        End Sub

        ''' <summary>
        ''' Runs one call into SQLite, raising its errors as SqlCeException.
        ''' </summary>
        Friend Shared Sub Run(ByVal Work As Action)
            Try
                Work()
            Catch Exception As SqliteException
                Throw New SqlCeException(Exception.Message, Exception)
            End Try
        End Sub
    End Class

    Public Class SqlCeConnection
        Friend ReadOnly Path As String
        Friend Sqlite As SqliteConnection

        ''' <summary>
        ''' The connection string is "DataSource=" and the database file's path.
        ''' </summary>
        Public Sub New(ByVal ConnectionString As String)
            Path = ConnectionString.Substring(ConnectionString.IndexOf("=") + 1)
        End Sub

        Public Sub Open()
            If Not IO.File.Exists(Path) Then
                Throw New SqlCeException("The database file cannot be found. Check the path to the database. [ Data Source = " & Path & " ]")
            End If
            Sqlite = New SqliteConnection("Data Source=" & Path)
            SqlCeException.Run(AddressOf Sqlite.Open)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand(Me)
        End Function
    End Class

    Public Class SqlCeParameter
        Public ReadOnly ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal ParameterName As String, ByVal DbType As SqlDbType)
            Me.ParameterName = ParameterName
        End Sub

        Public Sub New(ByVal ParameterName As String, ByVal DbType As SqlDbType, ByVal Size As Integer)
            Me.ParameterName = ParameterName
        End Sub

        Public Sub New(ByVal ParameterName As String, ByVal Value As Object)
            Me.ParameterName = ParameterName
            Me.Value = Value
        End Sub
    End Class

    ''' <summary>
    ''' Parameters in the order they were added, found by name to set their values.
    ''' </summary>
    Public Class SqlCeParameterCollection
        Inherits KeyedCollection(Of String, SqlCeParameter)

        Protected Overrides Function GetKeyForItem(ByVal Item As SqlCeParameter) As String
            Return Item.ParameterName
        End Function
    End Class

    Public Class SqlCeCommand
        Private ReadOnly Connection As SqlCeConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Friend Sub New(ByVal Connection As SqlCeConnection)
            Me.Connection = Connection
        End Sub

        ''' <summary>
        ''' The engine's column types SQLite lacks become SQLite's: an identity key counts from 1 and
        ''' is never reused, and text compares without regard to case, as the engine's default
        ''' collation does.
        ''' </summary>
        Private Function SqliteText() As String
            Dim Text As String = Regex.Replace(CommandText, "int\s+Identity\s*\(\s*1\s*,\s*1\s*\)\s+Primary\s+Key", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Return Regex.Replace(Text, "nvarchar\s*\(\s*\d+\s*\)", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
        End Function

        ''' <summary>
        ''' Each "?" takes the value of the parameter at its position.
        ''' </summary>
        Friend Function Build() As SqliteCommand
            Dim Command As New SqliteCommand(SqliteText(), Connection.Sqlite)
            For Each Parameter As SqlCeParameter In Parameters
                Command.Parameters.Add(New SqliteParameter With {.Value = If(Parameter.Value, DBNull.Value)})
            Next
            Return Command
        End Function

        ''' <summary>
        ''' SQLite compiles the statement when it runs, so there is nothing to do ahead of it.
        ''' </summary>
        Public Sub Prepare()
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Dim Count As Integer
            SqlCeException.Run(Sub() Count = Build().ExecuteNonQuery())
            Return Count
        End Function

        Public Function ExecuteScalar() As Object
            Dim Value As Object = Nothing
            SqlCeException.Run(Sub() Value = Build().ExecuteScalar())
            Return Value
        End Function

        ''' <summary>
        ''' The rows are read at once, so the statement is done with before the connection closes.
        ''' </summary>
        Public Function ExecuteReader() As SqlCeDataReader
            Dim Rows As New DataTable
            SqlCeException.Run(Sub() Rows.Load(Build().ExecuteReader()))
            Return New SqlCeDataReader(Rows)
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly Rows As DataTable
        Private Position As Integer = -1

        Friend Sub New(ByVal Rows As DataTable)
            Me.Rows = Rows
        End Sub

        Public Function Read() As Boolean
            Position += 1
            Return Position < Rows.Rows.Count
        End Function

        Public Function GetString(ByVal Ordinal As Integer) As String
            Return CStr(Rows.Rows(Position)(Ordinal))
        End Function
    End Class

    Public Class SqlCeDataAdapter
        Private ReadOnly SelectText As String
        Private ReadOnly Connection As SqlCeConnection

        Public Sub New(ByVal SelectText As String, ByVal Connection As SqlCeConnection)
            Me.SelectText = SelectText
            Me.Connection = Connection
        End Sub

        ''' <summary>
        ''' Opens the connection, adds the rows to the named table and closes it again.
        ''' </summary>
        Public Function Fill(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Connection.Open()
            Try
                Dim Command As New SqlCeCommand(Connection) With {.CommandText = SelectText}
                Dim Count As Integer
                SqlCeException.Run(Sub() Count = New SqliteDataAdapter(Command.Build()).Fill(DataSet, SrcTable))
                Return Count
            Finally
                Connection.Close()
            End Try
        End Function
    End Class

    Public Class SqlCeEngine
        Implements IDisposable

        Private ReadOnly Connection As SqlCeConnection

        Public Sub New(ByVal ConnectionString As String)
            Connection = New SqlCeConnection(ConnectionString)
        End Sub

        Private Shared Sub MustBeNew(ByVal Path As String)
            If IO.File.Exists(Path) Then
                Throw New SqlCeException("The database file already exists. [ Data Source = " & Path & " ]")
            End If
        End Sub

        ''' <summary>
        ''' Makes the empty database file; it fails when the file already exists.
        ''' </summary>
        Public Sub CreateDatabase()
            MustBeNew(Connection.Path)
            SqliteConnection.CreateFile(Connection.Path)
        End Sub

        ''' <summary>
        ''' Writes a compacted copy of the database to the file the connection string names, which
        ''' must not exist yet.
        ''' </summary>
        Public Sub Compact(ByVal DestConnectionString As String)
            Dim Copy As New SqlCeConnection(DestConnectionString)
            MustBeNew(Copy.Path)
            Connection.Open()
            Try
                Dim Command As SqlCeCommand = Connection.CreateCommand()
                Command.CommandText = "VACUUM INTO ?"
                Command.Parameters.Add(New SqlCeParameter("Copy", Copy.Path))
                Command.ExecuteNonQuery()
            Finally
                Connection.Close()
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Close()
        End Sub
    End Class

End Namespace
