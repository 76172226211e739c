' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which is not to be had on Linux.
' It keeps the one database file named by the connection string's Data Source (its backslashes
' read as slashes) in SQLite, through Debian's Mono.Data.Sqlite, and turns the SQL CE dialect the
' program writes into SQLite's. Only the members the program calls are here.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeEngine
        Private ReadOnly File As String

        Public Sub New(ByVal connectionString As String)
            File = SqlCeConnection.DataSource(connectionString)
        End Sub

        Public Sub CreateDatabase()
            If IO.File.Exists(File) Then Throw New SqlCeException("File already exists: " & File)
            SqliteConnection.CreateFile(File)
        End Sub
    End Class

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection
        Private ReadOnly File As String

        Public Sub New(ByVal connectionString As String)
            File = DataSource(connectionString)
            Inner = New SqliteConnection("Data Source=" & File)
        End Sub

        Friend Shared Function DataSource(ByVal connectionString As String) As String
            Return Regex.Match(connectionString, "Data Source\s*=\s*([^;]+)", RegexOptions.IgnoreCase).Groups(1).Value.Trim.Replace("\"c, "/"c)
        End Function

        Public Sub Open()
            ' SQL CE opens only a database file that exists; SqlCeEngine.CreateDatabase makes it.
            If Not IO.File.Exists(File) Then Throw New SqlCeException("The database file cannot be found: " & File)
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommand
        Public Property CommandText As String
        Public Property Connection As SqlCeConnection
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ' SQL CE's INSERT without INTO, DELETE without FROM, WITH (NOLOCK), convert(nvarchar,x,111)
        ' and INFORMATION_SCHEMA.TABLES in SQLite's words.
        Friend Shared Function Translate(ByVal sql As String) As String
            sql = Regex.Replace(sql, "^\s*insert\s+(?!into\b)", "insert into ", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "^\s*delete\s+(?!from\b)", "delete from ", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "with\s*\(\s*nolock\s*\)", "", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "convert\s*\(\s*nvarchar\s*,\s*(\w+)\s*,\s*111\s*\)", "strftime('%Y/%m/%d',$1)", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "INFORMATION_SCHEMA\.TABLES", "(select name TABLE_NAME from sqlite_master where type='table')", RegexOptions.IgnoreCase)
        End Function

        Friend Function Build() As SqliteCommand
            Dim cmd As New SqliteCommand(Translate(CommandText), Connection.Inner)
            For Each p As SqlCeParameter In Parameters.Items
                cmd.Parameters.Add(New SqliteParameter(p.ParameterName, If(p.Value, DBNull.Value)))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd As SqliteCommand = Build()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message)
            End Try
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Try
                Return New SqlCeDataReader(Build().ExecuteReader())
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message)
            End Try
        End Function
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Friend ReadOnly Items As New List(Of SqlCeParameter)

        Public Function Add(ByVal value As SqlCeParameter) As SqlCeParameter
            Items.Add(value)
            Return value
        End Function

        ''' <summary>
        ''' The SqlDbType argument is ignored here: the parameter gets no type and a value of
        ''' Nothing, which Build passes on as DBNull. SQL CE's Add(String, SqlDbType) gives the new
        ''' parameter that type.
        ''' </summary>
        Public Function Add(ByVal parameterName As String, ByVal type As SqlDbType) As SqlCeParameter
            Return Add(New SqlCeParameter(parameterName, Nothing))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(parameterName, value))
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Inner = reader
        End Sub

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Inner.GetValue(ordinal)
            End Get
        End Property

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Public Property SelectCommand As SqlCeCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlCeConnection)
            SelectCommand = New SqlCeCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Try
                Using adapter As New SqliteDataAdapter(SelectCommand.Build())
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message)
            End Try
        End Function
    End Class

    Public Class SqlCeError
        Public ReadOnly Property Message As String

        Friend Sub New(ByVal message As String)
            Me.Message = message
        End Sub
    End Class

    Public Class SqlCeException
        Inherits DbException

        Public ReadOnly Property Errors As ReadOnlyCollection(Of SqlCeError)

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
            ' Errors always holds exactly one error, and it carries the same message. In SQL CE,
            ' Errors is a SqlCeErrorCollection filled from the engine's own errors.
            Errors = New ReadOnlyCollection(Of SqlCeError)({New SqlCeError(message)})
        End Sub
    End Class

End Namespace
