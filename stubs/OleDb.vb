' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement: every
' call there throws NotImplementedException. It keeps the calls that BeanCounter makes and runs
' them on SQLite through Mono.Data.Sqlite. "Data Source" in the Jet connection string names the
' database file; a file that does not exist yet is made with the tables of Schema.sql, in place of
' the empty BeanCounter.mdb that ships beside the programs. Parameters bind by position to "?", as
' OLE DB's do, and their names are ignored. Compiled in only when the build is not on Windows.
Imports System.Data
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Connection As SqliteConnection
        Private ReadOnly DatabaseFile As String = ""

        Public Sub New(ByVal ConnectionString As String)
            For Each Part As String In ConnectionString.Split(";"c)
                Dim Pair() As String = Part.Split(New Char() {"="c}, 2)
                If Pair.Length = 2 AndAlso String.Equals(Pair(0).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    DatabaseFile = Pair(1).Trim.Replace("\", "/")
                End If
            Next
            Dim Builder As New SqliteConnectionStringBuilder
            Builder.DataSource = DatabaseFile
            Connection = New SqliteConnection(Builder.ConnectionString)
        End Sub

        Public Sub Open()
            Dim NewDatabase As Boolean = Not File.Exists(DatabaseFile)
            Connection.Open()
            If NewDatabase Then
                Using Schema As New StreamReader(GetType(OleDbConnection).Assembly.GetManifestResourceStream("Schema.sql"))
                    Using Command As New SqliteCommand(Schema.ReadToEnd, Connection)
                        Command.ExecuteNonQuery()
                    End Using
                End Using
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub
    End Class

    Friend Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Command As SqliteCommand
        Private ReadOnly ParameterList As OleDbParameterCollection

        Public Sub New(ByVal Sql As String, ByVal Connection As OleDbConnection)
            Command = New SqliteCommand(Sql, Connection.Connection)
            ParameterList = New OleDbParameterCollection(Command)
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return ParameterList
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Command.ExecuteReader)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Command.Dispose()
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Private ReadOnly Command As SqliteCommand

        Friend Sub New(ByVal ParentCommand As SqliteCommand)
            Command = ParentCommand
        End Sub

        ' A parameter without a name binds to the next "?" in the SQL.
        Public Sub AddWithValue(ByVal ParameterName As String, ByVal Value As Object)
            Dim Parameter As New SqliteParameter
            Parameter.Value = If(Value, DBNull.Value)
            Command.Parameters.Add(Parameter)
        End Sub
    End Class

    Friend Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly Reader As SqliteDataReader
        Private OnRow As Boolean

        Friend Sub New(ByVal DataReader As SqliteDataReader)
            Reader = DataReader
        End Sub

        Public Function Read() As Boolean
            OnRow = Reader.Read
            Return OnRow
        End Function

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        ' Column names are found without regard to case, as Access finds them. As there, a column
        ' cannot be read before the first row or after the last.
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                If Not OnRow Then Throw New InvalidOperationException("No data exists for the row/column.")
                For Ordinal As Integer = 0 To Reader.FieldCount - 1
                    If String.Equals(Reader.GetName(Ordinal), Name, StringComparison.OrdinalIgnoreCase) Then
                        Return Reader.GetValue(Ordinal)
                    End If
                Next
                Throw New IndexOutOfRangeException(Name)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Reader.Dispose()
        End Sub
    End Class

    Friend Class OleDbDataAdapter
        Implements IDisposable

        Public ReadOnly SelectCommand As OleDbCommand
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal Sql As String, ByVal SelectConnection As OleDbConnection)
            Connection = SelectConnection
            SelectCommand = New OleDbCommand(Sql, SelectConnection)
        End Sub

        ' A closed connection is opened for the fill and closed again, as DbDataAdapter does.
        Public Function Fill(ByVal DataSet As DataSet, ByVal TableName As String) As Integer
            Dim OpenedHere As Boolean = Connection.Connection.State <> ConnectionState.Open
            If OpenedHere Then Connection.Open()
            Try
                Using Adapter As New SqliteDataAdapter(SelectCommand.Command)
                    Return Adapter.Fill(DataSet, TableName)
                End Using
            Finally
                If OpenedHere Then Connection.Connection.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SelectCommand.Dispose()
        End Sub
    End Class

End Namespace
