' Job 8, import TCX: modXML.ReadXML fills frmAdd's fields from a .tcx file.
<TestFixture>
Public Class ImportTests

    ''' <summary>
    ''' Writes a two-lap activity to a fresh temp file under the given root start tag. The laps of
    ''' 1800.4 s and 2125.0 s sum to 3925.4 s, and 5000.2 m and 5100.6 m sum to 10100.8 m.
    ''' </summary>
    Private Function WriteTcx(strRoot As String) As String
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".tcx")
        File.WriteAllText(strFile, "<?xml version=""1.0""?>" & strRoot & "<Activities><Activity Sport=""Running""><Id>2024-05-03T07:15:00Z</Id>" &
            "<Lap><TotalTimeSeconds>1800.4</TotalTimeSeconds><DistanceMeters>5000.2</DistanceMeters></Lap>" &
            "<Lap><TotalTimeSeconds>2125.0</TotalTimeSeconds><DistanceMeters>5100.6</DistanceMeters></Lap>" &
            "</Activity></Activities></TrainingCenterDatabase>")
        Return strFile
    End Function

    ''' <summary>
    ''' Under the Swedish settings, and under settings with a decimal point.
    ''' </summary>
    <TestCase("sv-SE"), TestCase("en-US")>
    Public Sub ImportFillsDistanceTimeAndDate(strCulture As String)
        Dim ciBefore As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The thread culture is switched so the file's decimal points are checked under a decimal
        ' comma too. The Finally block puts it back for the other tests.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(strCulture)
        Try
            Using frm As New frmAdd()
                ReadXML(WriteTcx("<TrainingCenterDatabase xmlns=""http://www.garmin.com/xmlschemas/TrainingCenterDatabase/v2"">"),
                        frm.txtDistance, frm.cboHours, frm.cboMinutes, frm.cboSeconds, frm.dtp)
                ' 10100.8 m shows rounded to 10101, and 3925 s splits into 1 h, 5 min, 25 s.
                Assert.AreEqual("10101", frm.txtDistance.Text)
                Assert.AreEqual({"1", "5", "25"}, {frm.cboHours.Text, frm.cboMinutes.Text, frm.cboSeconds.Text})
                ' Compared in UTC, so the local time zone cannot move the start time onto another
                ' day.
                Assert.AreEqual(New Date(2024, 5, 3), frm.dtp.Value.ToUniversalTime().Date)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciBefore
        End Try
    End Sub

    <Test>
    Public Sub ImportRefusesRootWithoutNamespace()
        Using frm As New frmAdd()
            ' Without the namespace on the root, the read throws NullReferenceException and the
            ' distance box is left empty.
            Assert.Throws(Of NullReferenceException)(Sub() ReadXML(WriteTcx("<TrainingCenterDatabase>"),
                    frm.txtDistance, frm.cboHours, frm.cboMinutes, frm.cboSeconds, frm.dtp))
            Assert.AreEqual("", frm.txtDistance.Text)
        End Using
    End Sub

End Class
