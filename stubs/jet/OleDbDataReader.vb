' Stand-in for System.Data.OleDb.OleDbDataReader (see OleDb.vb): the whole result is read from
' SQLite when the command runs, so several readers can be open on one connection and closing the
' connection never meets an open SQLite statement. Values are typed as Jet types them.
Imports Mono.Data.Sqlite
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Inherits Common.DbDataReader

        Private ReadOnly arrNames() As String
        Private ReadOnly lstRows As New List(Of Object())
        Private iRow As Integer = -1
        Private bClosed As Boolean

        Friend Sub New(ByVal rdr As SqliteDataReader)
            Dim arrDecl(rdr.FieldCount - 1) As String
            ReDim arrNames(rdr.FieldCount - 1)
            For i As Integer = 0 To rdr.FieldCount - 1
                arrNames(i) = rdr.GetName(i)
                arrDecl(i) = rdr.GetDataTypeName(i).ToLowerInvariant()
            Next
            ' A name that two tables share over a join is given as Table.Column, as Jet does, e.g.
            ' Running.Comment and Shoes.Comment.
            Dim arrShort() As String = CType(arrNames.Clone(), String())
            Dim tblSchema As DataTable = Nothing
            For i As Integer = 0 To arrNames.Length - 1
                Dim strName As String = arrShort(i)
                If Array.FindAll(arrShort, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase)).Length > 1 Then
                    tblSchema = If(tblSchema, rdr.GetSchemaTable())
                    arrNames(i) = tblSchema.Rows(i)("BaseTableName") & "." & strName
                End If
            Next
            While rdr.Read()
                Dim arrValues(arrNames.Length - 1) As Object
                For i As Integer = 0 To arrNames.Length - 1
                    arrValues(i) = JetValue(rdr.GetValue(i), arrDecl(i))
                Next
                lstRows.Add(arrValues)
            End While
        End Sub

        ''' <summary>
        ''' The value as Jet gives it, from the column's declared type: Yes/No as Boolean, single as
        ''' Single, counter and int as Integer, date as Date (Mono.Data.Sqlite already parses declared
        ''' dates). A column that is an expression has no declared type: whole numbers become Integer
        ''' and text in the stored date form, as from MAX(r.Date), becomes Date.
        ''' </summary>
        Private Shared Function JetValue(ByVal v As Object, ByVal strDecl As String) As Object
            If TypeOf v Is DBNull Then Return v
            If strDecl = "bit" Then Return CBool(v)
            If strDecl = "single" Then Return CSng(v)
            If strDecl.Contains("int") OrElse (strDecl = "" AndAlso TypeOf v Is Long AndAlso Math.Abs(CLng(v)) <= Integer.MaxValue) Then Return CInt(v)
            If strDecl = "" AndAlso TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$") Then Return CDate(v)
            Return v
        End Function

        ''' <summary>
        ''' Adds the columns (also when there is no row) and the rows to tbl; returns the rows added.
        ''' </summary>
        Friend Function FillTable(ByVal tbl As DataTable) As Integer
            For i As Integer = 0 To FieldCount - 1
                tbl.Columns.Add(GetName(i), GetFieldType(i))
            Next
            For Each arrValues As Object() In lstRows
                tbl.Rows.Add(arrValues)
            Next
            Close()
            Return lstRows.Count
        End Function

        Public Overrides Function Read() As Boolean
            If bClosed OrElse iRow >= lstRows.Count Then Return False
            iRow += 1
            Return iRow < lstRows.Count
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return lstRows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return bClosed
            End Get
        End Property

        Public Overrides Sub Close()
            bClosed = True
        End Sub

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return arrNames.Length
            End Get
        End Property

        Public Overrides Function GetName(ByVal i As Integer) As String
            Return arrNames(i)
        End Function

        Public Overrides Function GetOrdinal(ByVal strName As String) As Integer
            Dim i As Integer = Array.FindIndex(arrNames, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(strName)
            Return i
        End Function

        Public Overrides Function GetValue(ByVal i As Integer) As Object
            Return lstRows(iRow)(i)
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return GetValue(i)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return GetValue(GetOrdinal(strName))
            End Get
        End Property

        Public Overrides Function GetValues(ByVal arrValues() As Object) As Integer
            Dim n As Integer = Math.Min(arrValues.Length, FieldCount)
            Array.Copy(lstRows(iRow), arrValues, n)
            Return n
        End Function

        Public Overrides Function IsDBNull(ByVal i As Integer) As Boolean
            Return TypeOf GetValue(i) Is DBNull
        End Function

        ''' <summary>
        ''' The type of the column's first value that is not NULL, else Object.
        ''' </summary>
        Public Overrides Function GetFieldType(ByVal i As Integer) As Type
            For Each arrValues As Object() In lstRows
                If Not TypeOf arrValues(i) Is DBNull Then Return arrValues(i).GetType()
            Next
            Return GetType(Object)
        End Function

        Public Overrides Function GetDataTypeName(ByVal i As Integer) As String
            Return GetFieldType(i).Name
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New Common.DbEnumerator(Me)
        End Function

        ' The typed getters of IDataRecord convert the value.
        Public Overrides Function GetBoolean(ByVal i As Integer) As Boolean
            Return CBool(GetValue(i))
        End Function

        Public Overrides Function GetByte(ByVal i As Integer) As Byte
            Return CByte(GetValue(i))
        End Function

        Public Overrides Function GetChar(ByVal i As Integer) As Char
            Return CChar(GetValue(i))
        End Function

        Public Overrides Function GetDateTime(ByVal i As Integer) As Date
            Return CDate(GetValue(i))
        End Function

        Public Overrides Function GetDecimal(ByVal i As Integer) As Decimal
            Return CDec(GetValue(i))
        End Function

        Public Overrides Function GetDouble(ByVal i As Integer) As Double
            Return CDbl(GetValue(i))
        End Function

        Public Overrides Function GetFloat(ByVal i As Integer) As Single
            Return CSng(GetValue(i))
        End Function

        Public Overrides Function GetGuid(ByVal i As Integer) As Guid
            Return CType(GetValue(i), Guid)
        End Function

        Public Overrides Function GetInt16(ByVal i As Integer) As Short
            Return CShort(GetValue(i))
        End Function

        Public Overrides Function GetInt32(ByVal i As Integer) As Integer
            Return CInt(GetValue(i))
        End Function

        Public Overrides Function GetInt64(ByVal i As Integer) As Long
            Return CLng(GetValue(i))
        End Function

        Public Overrides Function GetString(ByVal i As Integer) As String
            Return CStr(GetValue(i))
        End Function

        Public Overrides Function GetBytes(ByVal i As Integer, ByVal lOffset As Long, ByVal arrBuffer() As Byte, ByVal iBufferOffset As Integer, ByVal iLength As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChars(ByVal i As Integer, ByVal lOffset As Long, ByVal arrBuffer() As Char, ByVal iBufferOffset As Integer, ByVal iLength As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return -1
            End Get
        End Property

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

    End Class

End Namespace
