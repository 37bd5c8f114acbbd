' Stand-in for System.Data.OleDb with the Jet provider (Windows only; Mono's OleDb throws): the
' connection, command, parameters, adapter and exception the program uses, running its Jet SQL on
' the SQLite file that ADOX.vb creates (Mono.Data.Sqlite). JetSql.vb rewrites the SQL and
' OleDbDataReader.vb returns the rows typed as Jet types them.
Imports Mono.Data.Sqlite
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnect As String)
            ConnectionString = strConnect
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property

        ''' <summary>
        ''' Opens the file after Data Source. A file that does not exist is refused, as Jet does,
        ''' instead of SQLite making an empty one.
        ''' </summary>
        Public Sub Open()
            Dim strFile As String = Joggaren.JetFile.DataSourceOf(ConnectionString)
            If Not IO.File.Exists(strFile) Then Throw New OleDbException("Det går inte att hitta filen '" & strFile & "'.")
            Sqlite = New SqliteConnection("Data Source=" & strFile)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        ''' <summary>
        ''' Only the "Tables" collection: one TABLE_NAME row for the table named at index 2.
        ''' </summary>
        Public Function GetSchema(ByVal strCollection As String, ByVal arrRestrictions() As String) As DataTable
            Dim cmd As New OleDbCommand With {.Connection = Me, .CommandText = "SELECT name AS TABLE_NAME FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE"}
            cmd.Parameters.AddWithValue("?", arrRestrictions(2))
            Dim tbl As New DataTable
            cmd.ExecuteReader().FillTable(tbl)
            Return tbl
        End Function
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandType As CommandType
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ''' <summary>
        ''' Runs the statement and returns the rows changed. After CREATE TABLE and ALTER TABLE the
        ''' table's Yes/No columns get their triggers (see JetSql.AddBitTriggers).
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Try
                Dim iRows As Integer
                Using cmd As SqliteCommand = Prepare()
                    iRows = cmd.ExecuteNonQuery()
                End Using
                Dim m As Match = Regex.Match(CommandText, "^\s*(?:CREATE|ALTER)\s+TABLE\s+\[?(\w+)", RegexOptions.IgnoreCase)
                If m.Success Then AddBitTriggers(Connection.Sqlite, m.Groups(1).Value)
                Return iRows
            Catch ex As Exception
                Throw New OleDbException(ex.Message)
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Using cmd As SqliteCommand = Prepare(), rdr As SqliteDataReader = cmd.ExecuteReader()
                    Return New OleDbDataReader(rdr)
                End Using
            Catch ex As Exception
                Throw New OleDbException(ex.Message)
            End Try
        End Function

        Public Sub Dispose()
        End Sub

        ''' <summary>
        ''' The SQLite command with the rewritten SQL and the parameters bound by position.
        ''' </summary>
        Private Function Prepare() As SqliteCommand
            Dim cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
            cmd.CommandText = Translate(CommandText)
            For Each p As OleDbParameter In Parameters.Items
                cmd.Parameters.Add(New SqliteParameter With {.Value = ToSqlite(p.Value)})
            Next
            Return cmd
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' Parameters are bound to the "?" markers in the order they are added; names and types are
    ''' not used.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal strName As String, ByVal iType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter
            Items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As OleDbParameter
            Dim p As OleDbParameter = Add(strName, OleDbType.VarWChar)
            p.Value = objValue
            Return p
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly cmd As OleDbCommand

        Public Sub New(ByVal strSelect As String, ByVal cn As OleDbConnection)
            cmd = New OleDbCommand With {.Connection = cn, .CommandText = strSelect}
        End Sub

        ''' <summary>
        ''' Adds the result's columns, also when it has no row, and its rows to tbl.
        ''' </summary>
        Public Function Fill(ByVal tbl As DataTable) As Integer
            Return cmd.ExecuteReader().FillTable(tbl)
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbException
        Inherits Common.DbException

        Friend Sub New(ByVal strMessage As String)
            MyBase.New(strMessage)
        End Sub
    End Class

    Public Enum OleDbType
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        VarWChar = 202
    End Enum

End Namespace
