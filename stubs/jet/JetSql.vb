' Part of the stand-in for the Jet database engine (see OleDb.vb): rewrites Jet SQL as SQLite SQL
' and adds the Jet functions SQLite lacks. Dates are stored as text 'yyyy-MM-dd HH:mm:ss', so they
' compare and sort as text; Yes/No columns hold -1 or 0.
Imports Mono.Data.Sqlite
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend Module JetSql

        ''' <summary>
        ''' Jet to SQLite, applied outside string literals: True/False, "/" always dividing as
        ''' real numbers, LEN, ISNULL (an operator in SQLite), "+" between two column names in
        ''' brackets or a list, as DISTINCT(Location + Organizer) (Jet joins text with it), and the
        ''' DDL words counter, WITH Compression and bit (never NULL, so it defaults to 0, also for
        ''' the rows already there when the column is added).
        ''' </summary>
        Private ReadOnly Rules(,) As String = {
            {"\bTrue\b", "-1"}, {"\bFalse\b", "0"}, {"/", "* 1.0 /"},
            {"\bLEN\s*\(", "LENGTH("}, {"\bISNULL\s*\(", "JETISNULL("},
            {"(?<=[(,]\s*)([A-Za-z_\[][\w.\]]*)\s*\+\s*([A-Za-z_\[][\w.\]]*)(?=\s*[),])", "PLUS($1, $2)"},
            {"\bcounter\b", "INTEGER PRIMARY KEY AUTOINCREMENT"}, {"\s+WITH\s+Compression\b", ""},
            {"\bbit\b", "bit DEFAULT 0"}}

        Friend Function Translate(ByVal strSql As String) As String
            ' String literals are set aside while the rules run; #date# literals become stored
            ' dates, e.g. #2024-5-3# and the short date #2024-05-03# both '2024-05-03 00:00:00'.
            Dim lstLiterals As New List(Of String)
            Dim s As String = Regex.Replace(strSql, "'(?:[^']|'')*'|#[^#]*#",
                Function(m)
                    lstLiterals.Add(If(m.Value.StartsWith("#"), "'" & Canonical(CDate(m.Value.Trim("#"c))) & "'", m.Value))
                    Return ChrW(1) & (lstLiterals.Count - 1) & ChrW(1)
                End Function)
            For i As Integer = 0 To Rules.GetUpperBound(0)
                s = Regex.Replace(s, Rules(i, 0), Rules(i, 1), RegexOptions.IgnoreCase)
            Next
            ' SELECT TOP n becomes a LIMIT at the end.
            Dim mTop As Match = Regex.Match(s, "\bTOP\s+(\d+)\s", RegexOptions.IgnoreCase)
            If mTop.Success Then s = s.Remove(mTop.Index, mTop.Length) & " LIMIT " & mTop.Groups(1).Value
            Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(1), Function(m) lstLiterals(CInt(m.Groups(1).Value)))
        End Function

        Friend Function Canonical(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A parameter value as stored: dates in the stored form, Boolean as -1 or 0.
        ''' </summary>
        Friend Function ToSqlite(ByVal v As Object) As Object
            If TypeOf v Is Date Then Return Canonical(CDate(v))
            If TypeOf v Is Boolean Then Return CInt(v)
            Return If(v, DBNull.Value)
        End Function

        ''' <summary>
        ''' A function argument as a Date, or DBNull: stored or other date text, or a number of days
        ''' from Jet's day 0, 1899-12-30.
        ''' </summary>
        Friend Function ToDate(ByVal v As Object) As Object
            Dim d As Date
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return Date.FromOADate(CDbl(v))
            Return If(TypeOf v Is String AndAlso Date.TryParse(CStr(v), d), CObj(d), DBNull.Value)
        End Function

        ''' <summary>
        ''' Triggers that turn whatever is written to the table's Yes/No columns into -1 or 0 (NULL
        ''' and 0 are False), so that "= True" finds a row saved with 1. Remade after every CREATE
        ''' and ALTER TABLE.
        ''' </summary>
        Friend Sub AddBitTriggers(ByVal cn As SqliteConnection, ByVal strTable As String)
            Dim lstSet As New List(Of String)
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = "PRAGMA table_info([" & strTable & "])"
                Using rdr As SqliteDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        If String.Equals(CStr(rdr("type")), "bit", StringComparison.OrdinalIgnoreCase) Then lstSet.Add(String.Format("[{0}] = CASE WHEN [{0}] THEN -1 ELSE 0 END", rdr("name")))
                    End While
                End Using
                If lstSet.Count = 0 Then Return
                For Each strEvent As String In {"INSERT", "UPDATE"}
                    cmd.CommandText = String.Format("DROP TRIGGER IF EXISTS [Jet{0}{1}]; CREATE TRIGGER [Jet{0}{1}] AFTER {0} ON [{1}] BEGIN UPDATE [{1}] SET {2} WHERE rowid = NEW.rowid; END", strEvent, strTable, String.Join(", ", lstSet))
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End Sub

    End Module

    ' Jet functions for SQLite. Mono.Data.Sqlite registers every SqliteFunction class that has the
    ' attribute in the loaded assemblies when it first loads, so they need no call here. IIF, ROUND
    ' and the aggregates are SQLite's own; DATE() with no argument replaces SQLite's, which gives
    ' the UTC date in another form.

    <SqliteFunction(Name:="YEAR", Arguments:=1)>
    Friend Class JetYear
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Object = ToDate(args(0))
            Return If(TypeOf d Is DBNull, d, d.Year)
        End Function
    End Class

    <SqliteFunction(Name:="MONTH", Arguments:=1)>
    Friend Class JetMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d As Object = ToDate(args(0))
            Return If(TypeOf d Is DBNull, d, d.Month)
        End Function
    End Class

    ''' <summary>
    ''' DATEDIFF('d' or 'yyyy', from, to): the day or year boundaries between the two dates.
    ''' </summary>
    <SqliteFunction(Name:="DATEDIFF", Arguments:=3)>
    Friend Class JetDateDiff
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim d1 As Object = ToDate(args(1)), d2 As Object = ToDate(args(2))
            If TypeOf d1 Is DBNull OrElse TypeOf d2 Is DBNull Then Return DBNull.Value
            If LCase(args(0)) = "yyyy" Then Return d2.Year - d1.Year
            Return (CDate(d2).Date - CDate(d1).Date).Days
        End Function
    End Class

    <SqliteFunction(Name:="DATE", Arguments:=0)>
    Friend Class JetDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Canonical(Today)
        End Function
    End Class

    ''' <summary>
    ''' SWITCH(condition, value, ...): the value after the first true condition, else NULL.
    ''' </summary>
    <SqliteFunction(Name:="SWITCH", Arguments:=-1)>
    Friend Class JetSwitch
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            For i As Integer = 0 To args.Length - 2 Step 2
                If Not TypeOf args(i) Is DBNull AndAlso CBool(args(i)) Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class

    ''' <summary>
    ''' Jet's ISNULL(x), written JETISNULL(x) by Translate: -1 (True) for NULL, else 0.
    ''' </summary>
    <SqliteFunction(Name:="JETISNULL", Arguments:=1)>
    Friend Class JetIsNull
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return CInt(TypeOf args(0) Is DBNull)
        End Function
    End Class

    ''' <summary>
    ''' Jet's "+": NULL with a NULL, text joined to text, numbers added.
    ''' </summary>
    <SqliteFunction(Name:="PLUS", Arguments:=2)>
    Friend Class JetPlus
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Return args(0) + args(1)
        End Function
    End Class

End Namespace
