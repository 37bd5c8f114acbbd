Imports System.Reflection
Imports System.Runtime.Serialization

' The Jet rules that the database jobs rest on, through the System.Data.OleDb stand-in in stubs/jet
' and the program's own calls, on a database made by frmMain.CreateDatabase in the temp folder.
<TestFixture>
Public Class JetTests
    Private strFile As String
    Private strConn As String

    ''' <summary>
    ''' Calls a private method of a form without making the form; these methods use only their
    ''' arguments.
    ''' </summary>
    Private Shared Function CallForm(ByVal t As Type, ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Dim frm As Object = FormatterServices.GetUninitializedObject(t)
        GC.SuppressFinalize(frm)
        Return t.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    ''' <summary>
    ''' The program's reader over strSql. Its OleDb types have the names of System.Data's, so they are
    ''' reached by name. The reader holds its rows, so the connection is closed at once.
    ''' </summary>
    Private Function Reader(ByVal strSql As String) As Object
        Dim asm As Assembly = GetType(frmMain).Assembly
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"), strConn)
        Dim cmd As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbCommand"))
        cn.Open()
        cmd.Connection = cn
        cmd.CommandText = strSql
        Reader = cmd.ExecuteReader()
        cn.Close()
    End Function

    Private Function Value(ByVal strSql As String) As Object
        Dim rdr As Object = Reader(strSql)
        rdr.Read()
        Return rdr(0)
    End Function

    <SetUp>
    Public Sub MakeDatabase()
        strFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".mdb")
        CallForm(GetType(frmMain), "CreateDatabase", strFile, 5)
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile
        ' As frmAdd does: a training run and a race (Race written as 1) in shoe 1.
        CallForm(GetType(frmAddShoes), "AddShoes", strConn, "Asics", "bra")
        For Each run As Object() In {New Object() {"Slingan", 0S, 1650, "2024-5-3", "5500", ""}, New Object() {"Lidingöloppet", 1S, 9000, "2024-9-28", "30000", "tufft"}}
            CallForm(GetType(frmAdd), "AddRun", strConn, run(0), "Lidingö", run(1), run(2), run(3), run(4), "Sverige", "", "", "", run(5), "", "", "", "", 1, "", False)
        Next
    End Sub

    <TearDown>
    Public Sub RemoveDatabase()
        File.Delete(strFile)
    End Sub

    <Test>
    Public Sub DateLiteralsAndParametersMatchStoredDates()
        ' frmAdd stored #2024-5-3#; HasDuplicates looks for the short date, #2024-05-03#.
        Assert.IsTrue(CallForm(GetType(frmAdd), "HasDuplicates", strConn, #5/3/2024#, "5500", ""))
        Assert.AreEqual(#9/28/2024#, Value("SELECT MAX(r.Date) FROM Running r"))
        CallForm(GetType(frmNewAim), "AddAim", strConn, "Vår", "100", #1/1/2024#, #6/30/2024#)
        Assert.AreEqual(1, Value("SELECT COUNT(*) FROM Aims WHERE StartDate = #2024-01-01# AND EndDate = #2024-6-30#"))
    End Sub

    <Test>
    Public Sub YesNoIsBooleanAndTrueMatchesOne()
        ' EnumNames lists the races by "Race = True".
        Dim cbo As New ComboBox
        modGeneral.EnumNames(strConn, cbo)
        Assert.AreEqual("|Lidingöloppet", String.Join("|", CType(cbo.DataSource, ArrayList).ToArray()))
        Assert.AreEqual(True, Value("SELECT Race FROM Running WHERE Distance = 30000"))
        ' frmEditShoes writes NULL for a shoe that is not active.
        CallForm(GetType(frmEditShoes), "EditShoes", strConn, "1", "Asics", "", False)
        Assert.AreEqual(False, Value("SELECT Active FROM Shoes"))
    End Sub

    <Test>
    Public Sub DivisionDoesNotTruncate()
        ' GetStatistics' pace: 1650 s over 5500 m is 300 s/km; whole-number division gives 330.
        Assert.AreEqual(300.0, Value("SELECT [Time] / (Distance / 1000) FROM Running WHERE Race = False"))
    End Sub

    <Test>
    Public Sub TopLimitsTheRows()
        Dim rdr As Object = Reader("SELECT TOP 1 [Name] FROM Running ORDER BY [Date] DESC")
        Assert.IsTrue(rdr.Read() AndAlso rdr(0) = "Lidingöloppet" AndAlso Not rdr.Read())
        ' ColumnExist reads "SELECT TOP 1 *" through the adapter.
        Assert.IsTrue(CallForm(GetType(frmMain), "ColumnExist", strConn, "Running", "ThumbnailPath"))
    End Sub

    <Test>
    Public Sub SharedColumnsOverAJoinAreNamedByTable()
        ' frmEdit's query.
        Dim rdr As Object = Reader("SELECT * FROM Running LEFT JOIN Shoes ON Running.Shoes = Shoes.ID WHERE Running.ID = 2")
        rdr.Read()
        Assert.AreEqual({"tufft", "bra", 1}, {rdr("Running.Comment"), rdr("Shoes.Comment"), rdr("Shoes.ID")})
    End Sub

    <Test>
    Public Sub OpenFailsOnAMissingFile()
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & strFile & ".saknas;"
        Assert.Catch(Of System.Data.Common.DbException)(Sub() Reader("SELECT * FROM Running"))
        Assert.IsFalse(File.Exists(strFile & ".saknas"))
    End Sub
End Class
