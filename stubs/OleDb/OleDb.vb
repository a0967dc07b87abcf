' Stand-in for System.Data.OleDb with the Microsoft Jet 4.0 provider (Access .mdb files), which does not
' exist on Linux. Only the members the program calls are here; each hands the work on to SQLite through
' Mono.Data.Sqlite. The file named by "Data Source=" is opened as a SQLite file (the .mdb names are kept).
' Where Jet SQL differs from SQLite's, as far as the program's own statements need:
'  - LEN() is Jet's; it is added to SQLite as a function (LengthFunction below).
'  - True/False literals: SQLite (3.23 and later) reads them as 1/0, and YESNO columns come back as Boolean.
'  - Jet lets several readers stay open on one connection: a reader here reads all its rows at once and
'    lets the SQLite statement go, so readers neither block nor lock one another.
'  - Jet compares text without case: the shipped schemas declare their text columns COLLATE NOCASE.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private _connectionString As String = ""
        Friend sqlite As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(LengthFunction))
        End Sub

        Public Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                If IsNothing(sqlite) Then Return ConnectionState.Closed
                Return sqlite.State
            End Get
        End Property

        ' Jet fails on a missing file; SQLite would make an empty one, so FailIfMissing keeps Jet's way.
        Public Sub Open()
            Dim jetString As New DbConnectionStringBuilder()
            Dim sqliteString As New SqliteConnectionStringBuilder()

            jetString.ConnectionString = _connectionString
            sqliteString.DataSource = CStr(jetString("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            sqliteString.FailIfMissing = True

            sqlite = New SqliteConnection(sqliteString.ConnectionString)
            sqlite.Open()
        End Sub

        Public Sub Close()
            If Not IsNothing(sqlite) Then sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not IsNothing(sqlite) Then sqlite.Dispose()
            sqlite = Nothing
        End Sub

    End Class

    Public Class OleDbCommand

        Public Property Connection As OleDbConnection
        Public Property CommandType As CommandType = CommandType.Text
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using thisCommand As SqliteCommand = SqliteCommandMake()
                Return thisCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Using thisCommand As SqliteCommand = SqliteCommandMake()
                Using thisReader As SqliteDataReader = thisCommand.ExecuteReader()
                    Return New OleDbDataReader(thisReader)
                End Using
            End Using
        End Function

        ' OleDb binds its parameters by the position of each ? mark, as SQLite does with unnamed ones.
        Private Function SqliteCommandMake() As SqliteCommand
            Dim thisCommand As New SqliteCommand(CommandText, Connection.sqlite)

            For Each thisValue As Object In Parameters.values
                thisCommand.Parameters.Add(New SqliteParameter() With {.Value = thisValue})
            Next
            Return thisCommand
        End Function

    End Class

    Public Class OleDbParameterCollection
        Friend values As New List(Of Object)

        ' The name is only a label: the value goes to the next ? mark.
        Public Sub AddWithValue(parameterName As String, value As Object)
            values.Add(value)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private rows As New List(Of Object())
        Private current As Integer = -1
        Private _fieldCount As Integer

        Friend Sub New(thisReader As SqliteDataReader)
            _fieldCount = thisReader.FieldCount
            While thisReader.Read()
                Dim thisRow(_fieldCount - 1) As Object
                thisReader.GetValues(thisRow)
                rows.Add(thisRow)
            End While
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return _fieldCount
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return rows(current)(ordinal)
            End Get
        End Property

        Public Function Read() As Boolean
            If current < rows.Count Then current += 1
            Return current < rows.Count
        End Function

        Public Sub Close()
            rows.Clear()
        End Sub

    End Class

    ' Jet's LEN(text): the number of characters, Null for Null.
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class LengthFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Len(CStr(args(0)))
        End Function
    End Class

End Namespace
