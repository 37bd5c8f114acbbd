' Drives frmAdd, frmEdit and the main window's Running tab through clicks, answered dialogs and
' private calls, then checks both the list the user sees and the rows read back through the
' program's own OleDb types. StartWithShoes gives each test a fresh database with two shoes, so
' their IDs are fixed, and Finish disposes every form, so the next test's default instances start
' anew. Each dialog answer is armed with AnswerNext before the click that opens the modal dialog,
' since that click does not return until the dialog closes. Times are stored as whole seconds.
Imports System.Reflection

' Jobs 5-7 and 9-12, the Running tab: add a run (frmAdd), new route (frmRoute), choose country
' (frmCountry), copy, edit (frmEdit, frmSelectShoes), delete, list and filter runs; each on a new
' database made through the File menu, with the shoes Asics (ID 1) and Nike (ID 2).
<TestFixture>
Public Class RunningTests

    <SetUp>
    Public Sub StartWithShoes()
        ' A new database for each test, so the row counts below start from zero.
        StartWithNewDatabase()
        ' Added in this order, Asics gets ID 1 and Nike ID 2, which the asserts on the Shoes
        ' column rely on.
        For Each strShoe As String In {"Asics", "Nike"}
            Using frm As New frmAddShoes()
                CallPrivate(frm, "AddShoes", Main.sConn, strShoe, "")
            End Using
        Next
    End Sub

    <TearDown>
    Public Sub Finish()
        CloseForms()
    End Sub

    ''' <summary>
    ''' The rows of strSql, read through the program's OleDb types (reached by name: System.Data
    ''' has types of the same names).
    ''' </summary>
    Private Function Rows(strSql As String) As Data.DataRowCollection
        Dim asm As Assembly = GetType(frmMain).Assembly
        ' The connection and adapter come from Activator and are held as Object, so Open, Fill and
        ' Close are bound at run time to the program's types rather than to System.Data's.
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"), Main.sConn)
        Dim tbl As New Data.DataTable
        cn.Open()
        Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbDataAdapter"), strSql, cn).Fill(tbl)
        cn.Close()
        Return tbl.Rows
    End Function

    Private Shared Function Texts(lvi As ListViewItem) As String()
        Return lvi.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(si) si.Text).ToArray()
    End Function

    ''' <summary>
    ''' iShoe -1 leaves no shoe chosen; in frmAdd, index 0 is saved as Asics and index 1 as Nike.
    ''' </summary>
    Private Sub AddRun(iType As Integer, dt As Date, strName As String, strDistance As String, strTime As String, Optional iShoe As Integer = -1, Optional bolVirtual As Boolean = False)
        Dim frm As frmAdd = FillAdd(iType, dt, strName, strDistance, strTime)
        frm.cboShoes.SelectedIndex = iShoe
        frm.chkVirtual.Checked = bolVirtual
        frm.cmdOK.PerformClick()
    End Sub

    ''' <summary>
    ''' Answers frmCountry, when it opens, with the given country and OK.
    ''' </summary>
    Private Sub AnswerCountry(strCountry As String)
        ' Armed before the click that opens frmCountry; First throws if no listed country has the
        ' given text.
        AnswerNext(Sub(f)
                       Dim frm As frmCountry = CType(f, frmCountry)
                       frm.lvwCountries.Items.Cast(Of ListViewItem)().First(Function(lvi) lvi.Text = strCountry).Selected = True
                       frm.cmdOK.PerformClick()
                   End Sub)
    End Sub

    <Test>
    Public Sub AddedTrainingAndRaceAreSavedAndListed()
        Dim frm As frmAdd = FillAdd(0, #5/3/2024#, "Slingan", "5500", "0:27:30")
        frm.cboLocation.Text = "Lidingö"
        frm.cboCountries.Text = "Sverige"
        frm.txtComment.Text = "lätt"
        frm.txtHiddenComment.Text = "dolt"
        frm.txtImagePath.Text = "bild.jpg"
        frm.txtThumbnailPath.Text = "tumme.jpg"
        frm.txtUrl.Text = "http://example.org"
        ' Index 1 is saved as Shoes = 2, Nike.
        frm.cboShoes.SelectedIndex = 1
        frm.cmdOK.PerformClick()
        frm = FillAdd(1, #9/26/2023#, "Lidingöloppet", "30000", "2:30:00")
        frm.cboDivision.Text = "M40"
        frm.txtDivisionPosition.Text = "12"
        frm.txtOverallPosition.Text = "345"
        frm.cboOrganizer.Text = "IFK Lidingö"
        frm.chkVirtual.Checked = True
        frm.cmdOK.PerformClick()

        Dim drc As Data.DataRowCollection = Rows("SELECT [Name], Location, Country, Distance, [Time], [Date], Comment, HiddenComment, ImagePath, ThumbnailPath, Url, Race, Shoes, " &
                                                  "Division, DivisionPosition, OverallPosition, Organizer, VirtualRace FROM Running ORDER BY [Date] DESC")
        ' 27:30 is stored as 1650 s and the chosen shoe as ID 2. The race fields stay NULL for a
        ' training, and VirtualRace is False.
        Assert.AreEqual(New Object() {"Slingan", "Lidingö", "Sverige", 5500, 1650, #5/3/2024#, "lätt", "dolt", "bild.jpg", "tumme.jpg", "http://example.org", False, 2,
                         DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, False}, drc(0).ItemArray)
        ' 2:30:00 is stored as 9000 s.
        Assert.AreEqual(New Object() {"Lidingöloppet", 30000, 9000, #9/26/2023#, True, "M40", 12, 345, "IFK Lidingö", True},
                        {drc(1)("Name"), drc(1)("Distance"), drc(1)("Time"), drc(1)("Date"), drc(1)("Race"), drc(1)("Division"), drc(1)("DivisionPosition"), drc(1)("OverallPosition"), drc(1)("Organizer"), drc(1)("VirtualRace")})
        ' The empty first entry stands for all years; the years follow, newest first.
        Assert.AreEqual({"", "2024", "2023"}, Main.cboYear.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
        ' Pace is 1650 s / 5.5 km = 300 s/km, shown as 5:00.
        Assert.AreEqual({"2024-05-03", "Slingan", "Lidingö", "5500", "00:27:30", "5:00"}, Texts(Main.lvwMain.Items(0)))
        Assert.AreEqual({"2", "2023-09-26"}, {Main.lvwMain.Items.Count.ToString(), Main.lvwMain.Items(1).Text})
        ' Averages over both runs: 35.5 km / 2 = 17.75, shown as 17,8; (1650 + 9000) / 2 = 5325 s
        ' = 01:28:45; 10650 s / 35.5 km = 300 s/km.
        Assert.AreEqual("Medel: 17,8 km/pass, 01:28:45/pass, 5:00 min/km", Main.lblStats.Text)
        Assert.AreEqual({"2 st.", "35,5 km"}, {Main.ssMain.Items(2).Text, Main.ssMain.Items(4).Text})
        ' A new race offers the races run before (EnumNames: Race = True).
        Assert.AreEqual({"", "Lidingöloppet"}, OpenAdd(1).cboRoute.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
    End Sub

    <Test>
    Public Sub AddWarnsOfSameDayAndDistanceAndRefusesUnknownCountry()
        AddRun(0, #5/3/2024#, "Slingan", "5000", "0:25:00")
        ' The same day and 8 m longer: the warning, answered No, keeps the form open unsaved.
        Dim frm As frmAdd = FillAdd(0, #5/3/2024#, "Slingan", "5008", "0:25:00")
        ' Armed before the click, because the message box keeps cmdOK's PerformClick from
        ' returning until it is answered.
        AnswerButton("No")
        frm.cmdOK.PerformClick()
        Assert.IsTrue(frm.Visible)
        Assert.AreEqual(1, Rows("SELECT * FROM Running").Count)
        AnswerButton("Yes")
        frm.cmdOK.PerformClick()
        Assert.AreEqual(2, Rows("SELECT * FROM Running").Count)

        frm = FillAdd(0, #5/4/2024#, "Slingan", "5000", "0:25:00")
        ' A country that is not in the list brings up a message; its OK leaves the form open and
        ' nothing is saved.
        frm.cboCountries.Text = "Atlantis"
        AnswerButton("OK")
        frm.cmdOK.PerformClick()
        Assert.IsTrue(frm.Visible)
        Assert.AreEqual(2, Rows("SELECT * FROM Running").Count)

        ' A distance written with a space is refused by the database: the form stays open with it.
        frm.cboCountries.Text = ""
        frm.txtDistance.Text = "5 000"
        AnswerButton("OK")
        frm.cmdOK.PerformClick()
        ' Visible is compared as text, so both checks fit in one array.
        Assert.AreEqual({"True", "5 000"}, {frm.Visible.ToString(), frm.txtDistance.Text})
        Assert.AreEqual(2, Rows("SELECT * FROM Running").Count)
    End Sub

    <Test>
    Public Sub NewRouteIsOfferedWithItsDistance()
        Dim frm As frmAdd = OpenAdd(0)
        ' frmRoute is answered with a name and a distance with a decimal comma. The new route then
        ' appears in cboRoute, and choosing it fills in that distance.
        AnswerNext(Sub(f)
                       Dim frmR As frmRoute = CType(f, frmRoute)
                       frmR.txtRouteName.Text = "Slingan"
                       frmR.txtDistance.Text = "5500,5"
                       frmR.cmdOK.PerformClick()
                   End Sub)
        frm.cmdRoute.PerformClick()
        Assert.AreEqual({"", "Slingan"}, frm.cboRoute.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
        frm.cboRoute.SelectedIndex = 1
        Assert.AreEqual("5500,5", frm.txtDistance.Text)
        frm.cmdOK.PerformClick()
        Assert.AreEqual(New Object() {"Slingan", 5500.5}, Rows("SELECT [Name], Distance FROM Running")(0).ItemArray)
    End Sub

    <Test>
    Public Sub ChosenCountryLandsInAddAndEdit()
        Dim frm As frmAdd = FillAdd(0, #5/3/2024#, "Slingan", "5000", "0:25:00")
        AnswerCountry("Norge")
        frm.btnCountry.PerformClick()
        Assert.AreEqual("Norge", frm.cboCountries.Text)
        ' The dialog gives the form back: its OK can be clicked.
        Assert.IsTrue(frm.Enabled)
        frm.cmdOK.PerformClick()

        Dim strChosen As String = ""
        ' frmEdit's answer arms frmCountry's answer inside it, since btnCountry opens a second
        ' modal dialog from within the first.
        AnswerNext(Sub(f)
                       Dim frmE As frmEdit = CType(f, frmEdit)
                       AnswerCountry("Danmark")
                       frmE.btnCountry.PerformClick()
                       strChosen = frmE.cboCountries.Text
                       frmE.cmdOK.PerformClick()
                   End Sub)
        ' A double-click on the list opens frmEdit for the run.
        Raise(Main.lvwMain, "DoubleClick", EventArgs.Empty)
        Assert.AreEqual("Danmark", strChosen)
        Assert.AreEqual("Danmark", Rows("SELECT Country FROM Running")(0)(0))
    End Sub

    <Test>
    Public Sub CopyOpensAddWithRouteDistanceAndPlace()
        Dim frm As frmAdd = FillAdd(0, #5/3/2024#, "Slingan", "5500", "0:27:30")
        frm.cboLocation.Text = "Lidingö"
        frm.cmdOK.PerformClick()
        ' Copy works on the selected row and opens the default frmAdd, filled with that row's
        ' route, distance and place.
        Main.lvwMain.Items(0).Selected = True
        Main.tsmiCopy.PerformClick()
        frm = Joggaren.My.MyProject.Forms.frmAdd
        Assert.IsTrue(frm.Visible)
        Assert.AreEqual({"Slingan", "5500", "Lidingö"}, {frm.cboRoute.Text, frm.txtDistance.Text, frm.cboLocation.Text})
    End Sub

    <Test>
    Public Sub EditLoadsSavesAndShowsTheRun()
        Dim frm As frmAdd = FillAdd(0, #5/3/2024#, "Slingan", "5500", "0:27:30")
        frm.cboLocation.Text = "Lidingö"
        frm.txtComment.Text = "lätt"
        frm.cboShoes.SelectedIndex = 0
        frm.cmdOK.PerformClick()

        Dim arrLoaded() As String = Nothing
        ' arrLoaded catches what frmEdit shows on opening, before this answer changes it.
        AnswerNext(Sub(f)
                       Dim frmE As frmEdit = CType(f, frmEdit)
                       arrLoaded = {frmE.cboType.Text, frmE.dtp.Value.ToShortDateString(), frmE.cboRoute.Text, frmE.txtDistance.Text, frmE.cboHours.Text, frmE.cboMinutes.Text,
                                    frmE.cboSeconds.Text, frmE.cboLocation.Text, frmE.txtComment.Text, frmE.txtShoes.Text}
                       frmE.txtDistance.Text = "6000"
                       ' The minutes combo is set through its item 30.
                       frmE.cboMinutes.SelectedItem = 30
                       frmE.txtComment.Text = "tungt"
                       AnswerNext(Sub(f2)
                                      Dim frmS As frmSelectShoes = CType(f2, frmSelectShoes)
                                      ' Item 1 is Nike, saved below as Shoes = 2.
                                      frmS.lvwShoes.Items(1).Selected = True
                                      frmS.cmdOK.PerformClick()
                                  End Sub)
                       frmE.btnShoes.PerformClick()
                       frmE.cmdOK.PerformClick()
                   End Sub)
        Main.lvwMain.Items(0).Selected = True
        Raise(Main.lvwMain, "DoubleClick", EventArgs.Empty)

        ' The shoe chosen as index 0 in frmAdd comes back as Asics, and 27:30 as the separate
        ' values 0, 27 and 30.
        Assert.AreEqual({"Träning", "2024-05-03", "Slingan", "5500", "0", "27", "30", "Lidingö", "lätt", "Asics"}, arrLoaded)
        ' 6000 m in 30:30 = 1830 s gives 305 s/km, shown as 5:05.
        Assert.AreEqual({"2024-05-03", "Slingan", "Lidingö", "6000", "00:30:30", "5:05"}, Texts(Main.lvwMain.Items(0)))
        Assert.AreEqual(New Object() {6000, 1830, "tungt", 2}, Rows("SELECT Distance, [Time], Comment, Shoes FROM Running")(0).ItemArray)
        Assert.IsTrue(Main.Enabled)
        ' Saved again with the distance cleared: none is stored, and the row shows no pace.
        Dim frmAgain As frmEdit = Joggaren.My.MyProject.Forms.frmEdit
        ' The default frmEdit instance still holds the run's fields, so showing it again and
        ' clearing the distance saves the same row once more.
        frmAgain.Show()
        frmAgain.txtDistance.Text = ""
        frmAgain.cmdOK.PerformClick()
        Assert.AreEqual({"", ""}, {Main.lvwMain.Items(0).SubItems(3).Text, Main.lvwMain.Items(0).SubItems(5).Text})
        Assert.AreEqual(DBNull.Value, Rows("SELECT Distance FROM Running")(0)(0))
    End Sub

    <Test>
    Public Sub DeleteRemovesTheRunFromDatabaseAndList()
        AddRun(0, #5/3/2024#, "Slingan", "5500", "0:27:30")
        AddRun(0, #5/4/2024#, "Backen", "3000", "0:15:00")
        ' The list is newest first, so item 0 is Backen of 4 May; Yes answers the delete question.
        Main.lvwMain.Items(0).Selected = True
        Assert.IsTrue(Main.tsMain.Items("Delete").Enabled)
        AnswerButton("Yes")
        ClickToolbar("Delete")
        Assert.AreEqual({"Slingan"}, Main.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(lvi) lvi.SubItems(1).Text).ToArray())
        Assert.AreEqual("Slingan", Rows("SELECT [Name] FROM Running")(0)(0))
        Assert.AreEqual(1, Rows("SELECT * FROM Running").Count)
    End Sub

    ''' <summary>
    ''' Two trainings and two races (one virtual) over 2023 and 2024, then a new start, which fills the
    ''' shoe filter and selects the latest year.
    ''' </summary>
    Private Sub AddFourRunsAndRestart()
        ' Shoe index 0 (Asics) goes to the training and index 1 (Nike) to the 30 km race; the
        ' virtual race gets none.
        AddRun(0, #5/3/2024#, "Slingan", "5500", "0:27:30", 0)
        AddRun(1, #9/28/2024#, "Lidingöloppet", "30000", "2:30:00", 1)
        AddRun(0, #6/1/2023#, "Slingan", "10000", "0:55:00")
        AddRun(1, #10/1/2023#, "Virtuella milen", "10000", "0:45:00", -1, True)
        ' A new start refills the shoe filter and selects 2024, the latest year.
        CloseMain()
        Main.Show()
    End Sub

    ''' <summary>
    ''' Name and distance of each listed run, then the status bar's count and km.
    ''' </summary>
    Private Shared Function Listed() As String
        ' Sub-item 1 is the name and sub-item 3 the distance; status items 2 and 4 are the count
        ' and the km.
        Return String.Join("|", Main.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(lvi) lvi.SubItems(1).Text & " " & lvi.SubItems(3).Text)) &
               "|" & Main.ssMain.Items(2).Text & "|" & Main.ssMain.Items(4).Text
    End Function

    ''' <summary>
    ''' The typed filters list when typing pauses, on tmrType's tick.
    ''' </summary>
    Private Shared Sub TypingPauses()
        ' The tick handler is called directly instead of waiting out the timer's interval.
        CallPrivate(Main, "tmrType_Tick", Main.tmrType, EventArgs.Empty)
    End Sub

    <Test>
    Public Sub FiltersDecideTheListAndCounts()
        AddFourRunsAndRestart()
        ' Only 2024 is listed, newest first: 30 + 5.5 = 35.5 km.
        Assert.AreEqual("Lidingöloppet 30000|Slingan 5500|2 st.|35,5 km", Listed())
        ' Index 0 clears the year filter; race filter 1 keeps both races, 30 + 10 = 40 km.
        Main.cboYear.SelectedIndex = 0
        Main.cboListRace.SelectedIndex = 1
        Assert.AreEqual("Lidingöloppet 30000|Virtuella milen 10000|2 st.|40 km", Listed())
        ' Race filter 2 keeps only the virtual race, 0 only the trainings, and 3 every run, which
        ' the name box then narrows to names containing "milen".
        Main.cboListRace.SelectedIndex = 2
        Assert.AreEqual("Virtuella milen 10000|1 st.|10 km", Listed())
        Main.cboListRace.SelectedIndex = 0
        Assert.AreEqual("Slingan 5500|Slingan 10000|2 st.|15,5 km", Listed())
        Main.cboListRace.SelectedIndex = 3
        Main.txtName.Text = "milen"
        TypingPauses()
        Assert.AreEqual("Virtuella milen 10000|1 st.|10 km", Listed())
        Main.txtName.Text = ""
        ' A distance of 6000 to 10000 takes both 10 km runs, October's before June's.
        Main.txtDistanceMin.Text = "6000"
        Main.txtDistanceMax.Text = "10000"
        TypingPauses()
        Assert.AreEqual("Virtuella milen 10000|Slingan 10000|2 st.|20 km", Listed())
        Main.txtDistanceMin.Text = ""
        Main.txtDistanceMax.Text = ""
        ' A time of at most 50:00 keeps 27:30 and 45:00: 5.5 + 10 = 15.5 km.
        Main.mtbTimeMax.Text = "00:50:00"
        TypingPauses()
        Assert.AreEqual("Slingan 5500|Virtuella milen 10000|2 st.|15,5 km", Listed())
        Main.mtbTimeMax.Text = ""
        ' Shoe filter entry 2 keeps only the run saved with Nike.
        Main.cboShoes.SelectedIndex = 2
        Assert.AreEqual("Lidingöloppet 30000|1 st.|30 km", Listed())
    End Sub

    <Test>
    Public Sub AverageLineFollowsTheFilters()
        ' Added before the restart; as a training, it stays hidden while the race filter is on
        ' races.
        AddRun(0, #5/5/2024#, "Tempomilen", "10000", "0:50:20")
        AddFourRunsAndRestart()
        Main.cboYear.SelectedIndex = 0
        ' Races: 2:30:00 + 0:45:00 = 11700 s over 40 km, so each race averages 20 km and 5850 s =
        ' 01:37:30, and 11700 / 40 = 292.5 s/km is shown as 4:52.
        Main.cboListRace.SelectedIndex = 1
        ' 40 km in 3:15:00 over two races: 4,875 min/km.
        Assert.AreEqual("Medel: 20 km/pass, 01:37:30/pass, 4:52 min/km", Main.lblStats.Text)
        ' No name matches, so the list, its counts and the average line are all empty.
        Main.txtName.Text = "ingen"
        TypingPauses()
        Assert.AreEqual({"|0 st.|0 km", ""}, {Listed(), Main.lblStats.Text})
        Main.cboListRace.SelectedIndex = 0
        ' Only one training matches "tempo": 10 km in 50:20 = 3020 s.
        Main.txtName.Text = "tempo"
        TypingPauses()
        ' 302 s/km.
        Assert.AreEqual("Medel: 10 km/pass, 00:50:20/pass, 5:02 min/km", Main.lblStats.Text)
    End Sub

    <Test>
    Public Sub ColumnClickSortsTheList()
        AddRun(0, #5/3/2024#, "Slingan", "5500", "0:27:30")
        AddRun(0, #5/4/2024#, "Backen", "3000", "0:15:00")
        AddRun(0, #5/5/2024#, "Milen", "10000", "0:50:00")
        ' The first click on the name column sorts it ascending, and a second click on the same
        ' column reverses the order.
        Raise(Main.lvwMain, "ColumnClick", New ColumnClickEventArgs(1))
        Assert.AreEqual({"Backen", "Milen", "Slingan"}, Main.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(lvi) lvi.SubItems(1).Text).ToArray())
        Raise(Main.lvwMain, "ColumnClick", New ColumnClickEventArgs(1))
        Assert.AreEqual({"Slingan", "Milen", "Backen"}, Main.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(lvi) lvi.SubItems(1).Text).ToArray())
    End Sub

End Class
