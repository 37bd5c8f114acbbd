' Jobs 2-4, the File menu: new database (mnuNew), open database (mnuOpen), backup copy (mnuSave).
<TestFixture>
Public Class DatabaseTests

    <TearDown>
    Public Sub CloseForms()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            frm.Dispose()
        Next
        CloseMain()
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

End Class
