' Jobs 2-4, the File menu: new database (mnuNew), open database (mnuOpen), backup copy (mnuSave).
<TestFixture>
Public Class DatabaseTests

    <TearDown>
    Public Sub Finish()
        CloseForms()
    End Sub

    <Test>
    Public Sub NewDatabaseIsMadeShownAndReopenedAtNextStart()
        Dim strFile As String = StartWithNewDatabase()
        Assert.IsTrue(File.Exists(strFile))
        Assert.AreEqual(strFile, Main.ssMain.Items(0).Text)
        Assert.AreEqual(strFile, Joggaren.My.MySettings.Default.Database)
        For Each strTable As String In {"Running", "Routes", "Shoes", "Calendar", "Aims", "WebService", "Settings"}
            Assert.IsTrue(CallPrivate(Main, "TableExists", Main.sConn, strTable), strTable)
        Next
        ' The columns that frmMain_Load would add to an older database are there from the start.
        Assert.IsTrue(CallPrivate(Main, "ColumnExist", Main.sConn, "Running", "HiddenComment"))
        CloseMain()
        ' A new start reads the settings that the menu saved.
        Joggaren.My.MySettings.Default.Reload()
        Main.Show()
        Assert.AreEqual(strFile, Main.ssMain.Items(0).Text)
        Assert.AreEqual("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile, Main.sConn)
    End Sub

    <Test>
    Public Sub OpenedDatabaseIsListedAndRemembered()
        ' A database with one run, then a second, empty one made after it.
        Dim strFile As String = StartWithNewDatabase()
        Using frm As New frmAdd()
            CallPrivate(frm, "AddRun", Main.sConn, "Slingan", "Lidingö", 0S, 1650, "2024-5-3", "5500", "", "", "", "", "", "", "", "", "", 0, "", False)
        End Using
        AnswerFile(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb"))
        Main.mnuNew.PerformClick()
        Assert.AreEqual(0, Main.lvwMain.Items.Count)

        AnswerFile(strFile)
        Main.mnuOpen.PerformClick()
        Assert.AreEqual("Slingan", Main.lvwMain.Items(0).SubItems(1).Text)
        Assert.AreEqual("2024", Main.cboYear.Text)
        Assert.AreEqual({strFile, "1 st.", "5,5 km"}, {Main.ssMain.Items(0).Text, Main.ssMain.Items(2).Text, Main.ssMain.Items(4).Text})
        Assert.AreEqual(strFile, Joggaren.My.MySettings.Default.Database)
    End Sub

    <Test>
    Public Sub BackupCopiesTheDatabaseFile()
        Dim strFile As String = StartWithNewDatabase()
        Dim strCopy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        AnswerFile(strCopy)
        Main.mnuSave.PerformClick()
        Assert.AreEqual(File.ReadAllBytes(strFile), File.ReadAllBytes(strCopy))
        ' The program goes on with the original.
        Assert.AreEqual(strFile, Main.ssMain.Items(0).Text)
    End Sub

    <Test>
    Public Sub StartAddsMissingColumnsAndSettingsTable()
        ' Job 1: a database from an older version, without the later columns and Settings table.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile
        Call New ADOX.Catalog().Create(strConn)
        Dim asm As Reflection.Assembly = GetType(frmMain).Assembly
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"), strConn)
        Dim cmd As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbCommand"))
        cn.Open()
        cmd.Connection = cn
        For Each strSql As String In {"CREATE TABLE Running (ID counter, Name nvarchar(255), [Date] date, Race bit)", "CREATE TABLE Shoes (ID counter, Description nvarchar(255), Active bit)"}
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
        Next
        cn.Close()

        Joggaren.My.MySettings.Default.Database = strFile
        Main.Show()
        Assert.AreEqual(strFile, Main.ssMain.Items(0).Text)
        For Each strColumn As String In {"VirtualRace", "ImagePath", "ThumbnailPath", "HiddenComment", "Url"}
            Assert.IsTrue(CallPrivate(Main, "ColumnExist", strConn, "Running", strColumn), strColumn)
        Next
        Assert.IsTrue(CallPrivate(Main, "ColumnExist", strConn, "Shoes", "Comment"))
        Assert.IsTrue(CallPrivate(Main, "TableExists", strConn, "Settings"))
    End Sub

    <Test>
    Public Sub ExitEndsTheProgramAndKeepsTheSettings()
        ' Job 23: the menu's Exit, then the save that the application framework makes at the end.
        Dim strFile As String = StartWithNewDatabase()
        Dim frm As frmMain = Main
        frm.mnuExit.PerformClick()
        Assert.IsTrue(frm.IsDisposed)
        Joggaren.My.MySettings.Default.Save()
        Joggaren.My.MySettings.Default.Reload()
        Assert.AreEqual(strFile, Joggaren.My.MySettings.Default.Database)
    End Sub

End Class
