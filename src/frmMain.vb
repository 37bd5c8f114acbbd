' Sets up and drives the main window of a running log. On load it builds the image lists, the list
' view columns, the tab pages, the toolbar, the chart styling and the filter combo boxes. If the
' database file named in settings exists, it then builds a Jet OLE DB connection string, adds any
' missing columns and a Settings table, and fills the year and shoe combos. The connection string
' sConn is the shared state: the filter, chart, aim, shoe and decoration handlers pass it,
' together with control values, to helpers such as ListRuns, GetChart and GetDecorations, and the
' run-list handlers skip their work while it is empty. A single toolbar Delete button is switched
' by selection changes in the run, shoe and event lists, and double-clicks open modal edit
' dialogs. mnuNew creates a new database file, stores it in settings and switches the connection
' to it.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds a Jet OLE DB connection string built from the database path shown in status item 0,
    ''' and it is set in both Load and mnuNew. It stays empty until a database file is known, which
    ''' is why the run-list handlers test Len(sConn) before querying.
    ''' </summary>
    Public sConn As String
    ''' <summary>
    ''' Read once at the end of Load: when it is True, the form disposes and closes itself right
    ''' after all setup has run.
    ''' </summary>
    Public bolShutdown As Boolean

    ''' <summary>
    ''' Created in Load and attached as lvwMain's ListViewItemSorter. ColumnClick changes its
    ''' SortColumn and Order and then asks the list to re-sort, so the sort state lives here between
    ''' clicks.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Public array, set to Nothing when the form closes.
    ''' </summary>
    Public arrAims() As String          ' Array med målbilder
    ''' <summary>
    ''' Set to Nothing in FormClosed together with arrAims.
    ''' </summary>
    Private arrShoes() As String        ' Array med skor
    Private strStatistics As String

    ''' <summary>
    ''' Gets five buttons in Load, in a fixed order. Handlers reach the Delete button by the name
    ''' "Delete" and the Preview button by index 2, so the order and the names must stay as they
    ''' are.
    ''' </summary>
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ils32 As System.Windows.Forms.ImageList
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Load renames and assigns icons to pages 0 to 7 by index, so the designer must supply at
    ''' least eight pages in that order.
    ''' </summary>
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Six columns (date, name, place, distance, time, pace) are added in Load. The column sorter
    ''' works by column index, so reordering these columns changes what each header click sorts.
    ''' </summary>
    Friend WithEvents lvwMain As System.Windows.Forms.ListView
    ''' <summary>
    ''' The tooltip handler reads points from Series(0) and from the hovered series, and Load styles
    ''' ChartAreas(0) and Series(0), so both must exist.
    ''' </summary>
    Friend WithEvents chtStats As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents cboChart As System.Windows.Forms.ComboBox
    Friend WithEvents cboRace As System.Windows.Forms.ComboBox
    Friend WithEvents cboListRace As System.Windows.Forms.ComboBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTempoResult As System.Windows.Forms.Label
    Friend WithEvents lblTempo2 As System.Windows.Forms.Label
    Friend WithEvents lblTime1 As System.Windows.Forms.Label
    Friend WithEvents lblDistance1 As System.Windows.Forms.Label
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTempo1 As System.Windows.Forms.Label
    Friend WithEvents lvwShoes As System.Windows.Forms.ListView
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanceMax As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanceMin As System.Windows.Forms.TextBox
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents lblShoes As System.Windows.Forms.Label
    Friend WithEvents cboShoes As System.Windows.Forms.ComboBox
    Friend WithEvents lblStats As System.Windows.Forms.Label
    ''' <summary>
    ''' Load sets its Interval to 1200 milliseconds.
    ''' </summary>
    Friend WithEvents tmrType As System.Windows.Forms.Timer
    Friend WithEvents cboChartYear As System.Windows.Forms.ComboBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lvwEvents As System.Windows.Forms.ListView
    Friend WithEvents chkHideVirtual As System.Windows.Forms.CheckBox

    ' Combobox Shoes
    Private Sub cboShoes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShoes.SelectedIndexChanged, cboListRace.SelectedIndexChanged
        ' One handler serves both the shoe filter and the run-type filter. Load sets
        ' cboListRace.SelectedIndex to 3 before sConn is built, and this guard makes that early
        ' event do nothing. cboShoes.SelectedIndex is -1 when no shoe is chosen, and it is passed
        ' on unchanged.
        If Len(sConn) > 0 Then
            ' Enumerera löprundor
            ListRuns(sConn, lvwMain, cboListRace.SelectedIndex, cboYear.Text, txtName.Text, _
                     txtDistanceMin.Text, txtDistanceMax.Text, cboShoes.SelectedIndex, mtbTimeMax.Text, "DESC", -1, False)
        End If
    End Sub

    ' Combobox År
    ' A DropDownList's Text changes only with its selection, and Mono raises no TextChanged then.
    Private Sub cboYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        ' Load selects index 1 here after sConn is set, and that selection raises this handler. At
        ' startup, this is what fills lvwMain when the year list holds more than one entry.
        If Len(sConn) > 0 Then
            ' Enumerera löprundor
            ListRuns(sConn, lvwMain, cboListRace.SelectedIndex, cboYear.Text, txtName.Text, _
                     txtDistanceMin.Text, txtDistanceMax.Text, cboShoes.SelectedIndex, mtbTimeMax.Text, "DESC", -1, False)
        End If
    End Sub

    ' Combobox Träningsmål: historiska, pågående eller framtida
    Private Sub cboAimsSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAimsSelect.SelectedIndexChanged
        ' The selection index goes straight to EnumAims, which refills cboAims, and sConn is
        ' passed as it stands.
        EnumAims(sConn, cboAims, cboAimsSelect.SelectedIndex)
    End Sub

    ' Comboboxarna till diagrammet
    Private Sub cboChart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChart.SelectedIndexChanged, cboChartYear.SelectedIndexChanged, cboChartYearPrev.SelectedIndexChanged, cboRace.SelectedIndexChanged
        ' Four combos share this handler, and the year combos contribute their Text while the
        ' others contribute their SelectedIndex. Load raises it twice, through the SelectedIndex
        ' assignments on cboChart and cboRace, and sConn may still be empty at that point.
        GetChart(sConn, cboChart.SelectedIndex, cboRace.SelectedIndex, cboChartYear.Text, cboChartYearPrev.Text)
    End Sub

    ' Redigera valt träningsmål
    Private Sub btnEditAim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAim.Click
        frmEditAim.ShowDialog()
    End Sub

    ''' <summary>
    ''' Re-reads the decoration progress with the new hide-virtual setting. The detail list is
    ''' rebuilt only when exactly one decoration row is selected, because ListDecorations works from
    ''' that selection.
    ''' </summary>
    Private Sub chkHideVirtual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHideVirtual.CheckedChanged
        ' Påbörjade delmål (lvwDecorations)
        GetDecorations(sConn, lvwDecorations, chkHideVirtual.Checked)
        ' With no row selected, or with more than one, only GetDecorations runs.
        If lvwDecorations.SelectedItems.Count = 1 Then
            ' Lista de nya delmålen
            ListDecorations()
        End If
    End Sub

    ' Endast aktiva skor
    Private Sub chkShowOnlyActiveShoes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowOnlyActiveShoes.CheckedChanged
        ' Uppdatera listan med skor
        ListShoes(sConn, lvwShoes, chkShowOnlyActiveShoes.Checked)
    End Sub

    ' Visa tooltip
    Private Sub chtStats_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles chtStats.GetToolTipText
        ' Both parts start empty, so the text is built from whatever the chart-type case below
        ' assigned.
        Dim strLabel As String = ""
        Dim strDistance As String = ""
        ' Only hits on data points change the tooltip. Hovering any other chart element leaves
        ' e.Text as the chart supplies it.
        Select Case e.HitTestResult.ChartElementType
            Case System.Windows.Forms.DataVisualization.Charting.ChartElementType.DataPoint
                Dim i As Integer
                ' Finds the index of the series whose LegendText matches the hovered series. Month
                ' view uses it for the Y value, while the axis label always comes from Series(0).
                For i = 0 To chtStats.Series.Count - 1
                    If chtStats.Series(i).LegendText = e.HitTestResult.Series.LegendText Then Exit For
                Next
                ' PointIndex is negative when the hit names no single point, and in that case no
                ' text is set.
                If e.HitTestResult.PointIndex >= 0 Then
                    Select Case cboChart.SelectedIndex
                        Case 0
                            ' Month view takes the label from the first series and the distance
                            ' from the hovered series. For example, hovering point 3 of the second
                            ' series gives i = 1, so the label comes from Series(0).Points(3) and
                            ' the distance from Series(1).Points(3).
                            strLabel = chtStats.Series(0).Points(e.HitTestResult.PointIndex).AxisLabel.ToString
                            strDistance = chtStats.Series(i).Points(e.HitTestResult.PointIndex).YValues(0).ToString
                        Case 1
                            ' Year view reads both the XValue and the Y value from Series(0),
                            ' whichever series was hovered. The Double XValue is converted to text
                            ' implicitly.
                            strLabel = chtStats.Series(0).Points(e.HitTestResult.PointIndex).XValue
                            strDistance = chtStats.Series(0).Points(e.HitTestResult.PointIndex).YValues(0).ToString
                    End Select
                    ' Both chart types share one format, "label: value km", so a year point with
                    ' XValue 2019 and Y 523.4 shows "2019: 523.4 km".
                    Select Case cboChart.SelectedIndex
                        Case 0, 1
                            e.Text = strLabel & ": " & strDistance & " km"
                    End Select
                End If
        End Select
    End Sub

    ' Formulärhändelse Closed
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Aterställ variabler
        arrShoes = Nothing
        arrAims = Nothing
    End Sub

    ' Formulärhändelse Load
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kontrollera om programmet är uppdaterat
        If My.Settings.UpdateCheck AndAlso IsVersionUpToDate() = False Then frmUpdate.ShowDialog()

        ' The window title is the product name and version taken from the application's assembly
        ' attributes.
        Text = Application.ProductName & " " & Application.ProductVersion

        ' ImageList
        With ils16
            ' 16x16
            .ImageSize = New System.Drawing.Size(16, 16)
            ' These keys must match the ImageKey values given to the tab pages below ("Runner",
            ' "Chart", "Statistics", "Shoe", "Calculator", "Calendar", "CheckeredFlag", "Sms").
            .Images.Add("Runner", My.Resources.Runner16.ToBitmap)
            .Images.Add("Chart", My.Resources.Chart16.ToBitmap)
            .Images.Add("Statistics", My.Resources.Statistics16.ToBitmap)
            .Images.Add("Shoe", My.Resources.Shoe16.ToBitmap)
            .Images.Add("Calculator", My.Resources.Calculator16.ToBitmap)
            .Images.Add("Calendar", My.Resources.Calendar16.ToBitmap)
            .Images.Add("CheckeredFlag", My.Resources.CheckeredFlag16.ToBitmap)
            .Images.Add("Sms", My.Resources.sms16.ToBitmap)
            .Images.Add("Checkbox", My.Resources.Checkbox16.ToBitmap)
            .Images.Add("Box", My.Resources.Box16.ToBitmap)
        End With
        With ils32
            ' 32x32
            .ImageSize = New System.Drawing.Size(32, 32)
            ' The toolbar looks up "New", "Print", "Preview", "Delete" and "Exit" by key. A lookup
            ' with a key that is not in the list returns Nothing and leaves that button without an
            ' image.
            .Images.Add("New", My.Resources.New32.ToBitmap)
            .Images.Add("Calendar", My.Resources.Calendar32.ToBitmap)
            .Images.Add("CheckeredFlag", My.Resources.CheckeredFlag32.ToBitmap)
            .Images.Add("ArrowFolder", My.Resources.ArrowFolder32.ToBitmap)
            .Images.Add("Open", My.Resources.Open32_2.ToBitmap)
            .Images.Add("Save", My.Resources.Disk35.ToBitmap)
            .Images.Add("Run", My.Resources.Runner32.ToBitmap)
            .Images.Add("Shoe", My.Resources.Shoe32.ToBitmap)
            .Images.Add("Print", My.Resources.Print32.ToBitmap)
            .Images.Add("Preview", My.Resources.Preview32.ToBitmap)
            .Images.Add("Delete", My.Resources.Delete32.ToBitmap)
            .Images.Add("Exit", My.Resources.Exit32.ToBitmap)
        End With

        ' Lista löprundor
        lvwColumnSorter = New ListViewColumnSorter
        ' lvwMain is placed below the filter controls at 2,48, and ResizeMe is run on Shown and on
        ' resize.
        With lvwMain
            .Left = 2
            .Top = 48
            .Columns.Add(My.Resources.strDate, 74, HorizontalAlignment.Center)
            .Columns.Add(My.Resources.strName, 110, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strPlace, 100, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strDistance, 70, HorizontalAlignment.Right)
            .Columns.Add(My.Resources.strTime, 70, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strPace, 70, HorizontalAlignment.Left)
            .FullRowSelect = True
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .HideSelection = False
            ' Clicking a header only updates the sorter fields. The actual reordering happens
            ' through this sorter when lvwMain.Sort is called.
            .ListViewItemSorter = lvwColumnSorter
            .MultiSelect = False
            .View = View.Details
        End With

        ' Lista skor
        With lvwShoes
            .Left = 2
            .Columns.Add(My.Resources.strShoes, 200, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strDistance & " (km)", 100, HorizontalAlignment.Right)
            .Columns.Add(My.Resources.strLatestUseDate, 90)
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
        End With

        ' Lista händelser
        With lvwEvents
            .Columns.Add(My.Resources.strDate, 80, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strDescription, 220, HorizontalAlignment.Left)
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
        End With

        ' Rapport
        With lvwReport
            ' Kolumnrubriker
            .Columns.Add(My.Resources.strDate, 72, HorizontalAlignment.Center)
            ' Uses the same six columns as lvwMain, apart from a 72-pixel date column.
            .Columns.Add(My.Resources.strName, 110, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strPlace, 100, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strDistance, 70, HorizontalAlignment.Right)
            .Columns.Add(My.Resources.strTime, 70, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strPace, 70, HorizontalAlignment.Left)
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
        End With

        ' Lista diplom och andra dekorationer
        With lvwDecorations
            ' The rows below form a fixed table of decorations and their thresholds, shown with
            ' the 16-pixel icons.
            .SmallImageList = ils16
            .Columns.Add(My.Resources.strDecoration, 160, HorizontalAlignment.Left)
            .Columns.Add(My.Resources.strDescription, 220, HorizontalAlignment.Left)
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            ' Lägg till text i kolumn 2 (index=1)
            .Items.Add("Diplom")
            ' Each SubItems.Add targets Items(n) by position, so it must refer to the item added
            ' just before it. Inserting a row means renumbering every later pair.
            .Items(0).SubItems.Add("5 lopp")
            .Items.Add("Bronsmedalj")
            .Items(1).SubItems.Add("10 lopp")
            .Items.Add("Silvermedalj")
            .Items(2).SubItems.Add("15 lopp")
            .Items.Add("Guldmedalj")
            .Items(3).SubItems.Add("20 lopp")
            .Items.Add("Standar")
            .Items(4).SubItems.Add("25 lopp")
            .Items.Add("Plakett i silver")
            .Items(5).SubItems.Add("35 lopp")
            .Items.Add("Statyett")
            .Items(6).SubItems.Add("50 lopp")
            .Items.Add("Plakett i guld")
            .Items(7).SubItems.Add("75 lopp")
            .Items.Add("Glastrofé")
            .Items(8).SubItems.Add("100 lopp")
            .Items.Add("Tallrik")
            .Items(9).SubItems.Add("150 lopp")
            ' The same name is used for the 150, 200, 250 and 300 thresholds, so rows differ only
            ' by their second column and their position.
            .Items.Add("Tallrik")
            .Items(10).SubItems.Add("200 lopp")
            .Items.Add("Tallrik")
            .Items(11).SubItems.Add("250 lopp")
            .Items.Add("Tallrik")
            .Items(12).SubItems.Add("300 lopp")
            .Items.Add("Vikingatrofé")
            .Items(13).SubItems.Add("20 lopp i Sverige")
            .Items.Add("Svettdroppen")
            .Items(14).SubItems.Add("25 lopp i Europa")
        End With

        ' --------------------------------------------------
        ' Bildlista på kartan
        ' --------------------------------------------------
        picFlag.Visible = False
        ' The flag, background and runner images start hidden.
        picBehind.Visible = False
        picRunner.Visible = False
        ' The bars start at zero width and draw nothing until a width is given to them.
        picAim.Width = 0
        picPacer.Width = 0
        picRunnedDistance.Width = 0

        ' --------------------------------------------------
        ' Tabellista
        ' --------------------------------------------------
        With tabMain
            ' Page icons are resolved by key through ils16, which must already hold those keys, so
            ' the image list is filled first.
            .ImageList = ils16
            .Top = 64
            .Left = 4
            ' ID 0
            .TabPages(0).Text = My.Resources.strRunning
            ' Name gives each page a stable string key that is independent of the localized Text.
            .TabPages(0).Name = "Running"
            .TabPages(0).ImageKey = "Runner"
            ' ID 1
            .TabPages(1).Text = My.Resources.strChart
            .TabPages(1).Name = "Chart"
            .TabPages(1).ImageKey = "Chart"
            ' ID 2
            .TabPages(2).Text = My.Resources.strStatistics
            .TabPages(2).Name = "Statistics"
            .TabPages(2).ImageKey = "Statistics"
            ' ID 3
            .TabPages(3).Text = My.Resources.strShoes
            .TabPages(3).Name = "Shoes"
            .TabPages(3).ImageKey = "Shoe"
            ' ID 4
            .TabPages(4).Text = My.Resources.strCalculator
            .TabPages(4).Name = "Calculator"
            .TabPages(4).ImageKey = "Calculator"
            ' ID 5
            .TabPages(5).Text = My.Resources.strRaceCalendar
            .TabPages(5).Name = "Events"
            .TabPages(5).ImageKey = "Calendar"
            ' ID 6
            .TabPages(6).Text = My.Resources.strTrainingAims
            .TabPages(6).Name = "Aims"
            .TabPages(6).ImageKey = "CheckeredFlag"
            ' ID 7
            .TabPages(7).Text = My.Resources.strDecorations
            .TabPages(7).Name = "Decorations"
            .TabPages(7).ImageKey = "Sms"
        End With

        ' --------------------------------------------------
        ' Startsträckan till kartan
        ' --------------------------------------------------
        tmrType.Interval = 1200

        ' --------------------------------------------------
        ' Toolbar
        ' --------------------------------------------------
        With tsMain
            ' Buttons end up at indices 0 to 4 in the order they are added. The code later enables
            ' Preview as Items(2) and the Delete button as Items("Delete").
            .ImageList = ils32
            .ImageScalingSize = New System.Drawing.Size(32, 32)
            ' Knapp ID 0: Ny löprunda - Add New Run
            .Items.Add(New System.Windows.Forms.ToolStripButton("", ils32.Images("New")))
            .Items(0).Name = "Run"
            .Items(0).ToolTipText = My.Resources.strAddNewTrainingOrCompetition
            ' Knapp ID 1: Skriv ut
            .Items.Add(New System.Windows.Forms.ToolStripButton("", ils32.Images("Print")))
            .Items(1).Name = "Print"
            .Items(1).ToolTipText = My.Resources.strPrint
            ' Print, Preview and Delete start disabled. Delete is enabled by the list selection
            ' handlers, and Preview is enabled by mnuNew when a database is created.
            .Items(1).Enabled = False
            ' Knapp ID 2: Förhandsgranskning
            .Items.Add(New System.Windows.Forms.ToolStripButton("", ils32.Images("Preview")))
            .Items(2).Name = "Preview"
            .Items(2).ToolTipText = My.Resources.strPreview
            .Items(2).Enabled = False
            ' Knapp ID 3: Radera
            .Items.Add(New System.Windows.Forms.ToolStripButton("", ils32.Images("Delete")))
            .Items(3).Name = "Delete"
            .Items(3).ToolTipText = My.Resources.strDelete
            .Items(3).Enabled = False
            ' Knapp ID 4: Avsluta
            .Items.Add(New System.Windows.Forms.ToolStripButton("", ils32.Images("Exit")))
            .Items(4).Name = "Exit"
            .Items(4).ToolTipText = My.Resources.strExit
        End With

        ' --------------------------------------------------
        ' Utseende på chart
        ' --------------------------------------------------
        With chtStats
            ' The chart sits 40 pixels below the top of its container, leaving room for the three
            ' combos placed at Top 12.
            .Left = 4
            .Top = 40
            .BackColor = Color.AliceBlue
            .BackSecondaryColor = Color.WhiteSmoke
            .BackGradientStyle = DataVisualization.Charting.GradientStyle.DiagonalLeft
            .BorderlineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .BorderSkin.SkinStyle = DataVisualization.Charting.BorderSkinStyle.Emboss
            .Titles.Add(My.Resources.strRunning)
            .ChartAreas(0).AxisX.Title = My.Resources.strDate
            .Series(0).XValueType = DataVisualization.Charting.ChartValueType.Auto
            .ChartAreas(0).AxisY.Title = My.Resources.strChartDistance
        End With

        ' --------------------------------------------------
        ' Comboboxarna till statistik och löprundor
        ' --------------------------------------------------
        ' Combobox År år i Löprundor
        With cboChartYear
            .Left = 12
            .Top = 12
            .Width = 50
        End With
        ' Combobox Statistik/Chart
        With cboChart
            ' The combos are chained left to right with a 2-pixel gap. cboChart starts at 12 + 50
            ' + 2 = 64, and cboRace at 64 + 110 + 2 = 176.
            .Left = cboChartYear.Left + cboChartYear.Width + 2
            .Top = cboChartYear.Top
            .Width = 110
            .Items.Add(My.Resources.strStatisticsMonth)     ' 0
            .Items.Add(My.Resources.strStatisticsYear)      ' 1
            ' This assignment raises the chart handler, so GetChart runs here during Load, with
            ' whatever sConn holds at that moment.
            .SelectedIndex = 0
        End With
        ' Combobox Loppstatistik
        With cboRace
            .Left = cboChart.Left + cboChart.Width + 2
            .Top = cboChart.Top
            .Width = cboChart.Width
            .Items.Add(My.Resources.strTraining)        ' 0
            .Items.Add(My.Resources.strCompetition)     ' 1
            .Items.Add(My.Resources.strAllTypes)        ' 2
            ' Index 2 ("all types") is the default, and choosing it raises the chart handler
            ' again.
            .SelectedIndex = 2
        End With
        ' Combobox löprundor
        With cboListRace
            .Left = 4
            .Top = 24
            .Width = 100
            .Items.Add(My.Resources.strTraining)        ' 0
            .Items.Add(My.Resources.strCompetition)     ' 1
            .Items.Add("Virtuella lopp")                ' 2
            .Items.Add(My.Resources.strAllTypes)        ' 3
            ' Index 3 is "all types" in this list, because a "Virtuella lopp" entry sits at index
            ' 2. The run-type index therefore differs from the one used by cboRace.
            .SelectedIndex = 3
        End With

        ' --------------------------------------------------
        ' Gruppboxar löprundor
        ' --------------------------------------------------
        gb1.Text = My.Resources.String34                ' Grunduppgifter
        gb2.Text = My.Resources.String35                ' Hastighet
        gb3.Text = My.Resources.strCalculatePace        ' Beräkna tempo
        gb4.Text = My.Resources.strCalculateTime        ' Beräkna tid

        ' --------------------------------------------------
        ' Etiketter i statistik
        ' --------------------------------------------------
        ' Etikett Statistics, alltid 3 st med text
        lblStats.Text = ""
        ' Etikett Tempo
        lblTempo1.Text = My.Resources.strPace
        lblTempo2.Text = My.Resources.strPace
        lblTempo3.Text = My.Resources.strPace
        lblTempoResult.Text = ""
        ' Etikett Hastighet
        lblSpeed.Text = My.Resources.strSpeed
        ' Etikett Distans
        lblDistance1.Text = My.Resources.strDistance
        lblDistance2.Text = My.Resources.strDistance
        ' Etikett Tid
        lblTime1.Text = My.Resources.strTime
        lblTime2.Text = My.Resources.strTime
        lblTimeResult.Text = ""
        ' Etikett Skor
        lblShoes.Text = My.Resources.strShoes

        ' --------------------------------------------------
        ' Etikett URL och Description
        ' --------------------------------------------------
        llUrl.Text = ""   ' URL (String)

        ' --------------------------------------------------
        ' Statusfält
        ' --------------------------------------------------
        ClearStatistics()

        ' Statusfält
        ' Element               ID
        ' Databas               0
        ' Tom text              1
        ' Separator             2
        ' Tom text              3
        ' Separator             4
        ' Dagens datum          5
        ssMain.Items.Add("")
        ' Item 0 receives the database path, and the code then reads Items(0).Text as the data
        ' source of the connection string. The path shown in the status bar and sConn therefore
        ' always come from the same text.
        ssMain.Items.Add(New ToolStripSeparator())
        ssMain.Items.Add("")
        ssMain.Items.Add(New ToolStripSeparator())
        ssMain.Items.Add("")
        ' Om database finns
        If My.Computer.FileSystem.FileExists(My.Settings.Database) Then ssMain.Items(0).Text = My.Settings.Database
        ' Om database är satt...
        If ssMain.Items(0).Text.Length > 0 Then
            ' Kopplingsvariabel
            sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ssMain.Items(0).Text
            ' Kolumnen virtual saknas
            If ColumnExist(sConn, "Running", "VirtualRace") = False Then
                ' Each check runs on every start with a database. A file that lacks these columns
                ' gains them before the year and shoe lists are filled below.
                AddColumn(sConn, "Running", "VirtualRace")
            End If
            ' Kolumnen ImagePath saknas
            If ColumnExist(sConn, "Running", "ImagePath") = False Then
                AddColumn(sConn, "Running", "ImagePath")
            End If
            ' Kolumnen ThumbnailPath saknas
            If ColumnExist(sConn, "Running", "ThumbnailPath") = False Then
                AddColumn(sConn, "Running", "ThumbnailPath")
            End If
            ' Kolumnen HiddenComment saknas
            If ColumnExist(sConn, "Running", "HiddenComment") = False Then
                AddColumn(sConn, "Running", "HiddenComment")
            End If
            ' Kolumnen WebPage saknas
            If ColumnExist(sConn, "Running", "Url") = False Then
                AddColumn(sConn, "Running", "Url")
            End If
            ' Kolumnen Comment saknas (Shoes)
            If ColumnExist(sConn, "Shoes", "Comment") = False Then
                AddColumn(sConn, "Shoes", "Comment")
            End If
            ' Tabellen Settings saknas
            If TableExists(sConn, "Settings") = False Then
                ' The Settings table is created only if TableExists reports it missing, so an
                ' existing table is left untouched.
                CreateTable(sConn, "Settings")
            End If
            ' Fyll comboboxen med år
            EnumYears(sConn, cboYear)
            ' Om det finns mer än "Alla" så visa årets sista år
            If cboYear.Items.Count > 1 Then cboYear.SelectedIndex = 1
            ' Enumerera skor för combobox
            EnumShoes(sConn, cboShoes)
        Else
            ' Disable Preview button
            tsMain.Items(2).Enabled = False
        End If

        ' Stäng av
        If bolShutdown = True Then
            ' Runs after the whole Load sequence, including the database upgrade steps, when
            ' bolShutdown was set beforehand.
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    ' Formulärhändelse Resize
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize also fires when the window is minimized. The minimum-size rule and ResizeMe are
        ' skipped then, so the layout is not computed for a collapsed window.
        If WindowState <> FormWindowState.Minimized Then
            ' Minimumdimensioner
            If Me.Height < 560 Then
                ' Enforces a 780 x 560 minimum. Dragging the window to 500 pixels high snaps it
                ' back to 560, and that assignment raises Resize again with a value that passes
                ' the check.
                Me.Height = 560
            End If
            If Me.Width < 780 Then
                Me.Width = 780
            End If
            ' Mät upp dimensioner för komponenterna
            ResizeMe()
        End If
    End Sub

    ' Formulärhändelse Shown
    Private Sub frmMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Lays out the controls once the form is first displayed, without waiting for a Resize
        ' event.
        ResizeMe()
    End Sub

    ' Länk til en webbadress
    Private Sub llSms_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSms.LinkClicked
        ' The label's visible text doubles as the link target and is handed to OpenLink.
        OpenLink(llSms.Text)
    End Sub

    ' Adress till hemsidan
    Private Sub llUrl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUrl.LinkClicked
        ' The label is empty whenever no single event is selected, because the selection handler
        ' clears it.
        OpenLink(llUrl.Text)
    End Sub

    ' Lista ej slutförda delmål
    Private Sub lvwDecorations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDecorations.SelectedIndexChanged
        ' Påbörjade delmål (lvwDecorations)
        GetDecorations(sConn, lvwDecorations, chkHideVirtual.Checked)
        ' Lista de nya delmålen
        ListDecorations()
    End Sub

    ' Händelse dubbelklickat på listvy
    ' Vad göra: Redigera vald händelse
    Private Sub lvwEvents_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwEvents.DoubleClick

        ' Editing needs exactly one selected event. Zero or several selected events make the
        ' double-click do nothing.
        If lvwEvents.SelectedItems.Count <> 1 Then Exit Sub

        ' Redigera
        frmEditEvent.ShowDialog()

    End Sub

    ' Fält markerat i listvy
    Private Sub lvwEvents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEvents.SelectedIndexChanged

        ' The selected item's Tag is the key GetEventInfo uses to fill the description box and the
        ' URL label. Clearing both on deselection stops stale details from staying on screen.
        If lvwEvents.SelectedItems.Count = 1 Then
            ' Delete
            tsMain.Items("Delete").Enabled = True
            ' Lista händelsen
            GetEventInfo(sConn, lvwEvents.SelectedItems(0).Tag, txtDescription, llUrl)
        Else
            ' Delete
            tsMain.Items("Delete").Enabled = False
            txtDescription.Text = ""
            llUrl.Text = ""
        End If

    End Sub

    ' Sortering av listvy lvwMain, löprundor
    Private Sub lvwMain_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwMain.ColumnClick

        ' Determine whether clicked column is already being sorted
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                ' A second click on the same column flips the direction. For example, clicking the
                ' distance column (index 3) twice gives ascending and then descending.
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted: default to ascending
            lvwColumnSorter.SortColumn = e.Column
            ' A newly clicked column always starts ascending, whatever order the previous column
            ' had.
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with new sort options
        lvwMain.Sort()

    End Sub

    ' Händelse dubbelklickat på listvy
    ' Vad göra: Redigerad vald löprunda
    Private Sub lvwMain_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwMain.DoubleClick

        ' The check is on the item count: an empty list opens no dialog, otherwise frmEdit is
        ' shown modally.
        If lvwMain.Items.Count <= 0 Then Exit Sub

        ' Redigera löprunda
        frmEdit.ShowDialog()

    End Sub

    ' Selekterad rad löprunda
    Private Sub lvwMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMain.SelectedIndexChanged

        ' En (1) rad markerad: aktivera Delete-knappen
        If lvwMain.SelectedItems.Count = 1 Then
            ' Delete is enabled only for a single selection, and an empty or multiple selection
            ' disables it.
            tsMain.Items("Delete").Enabled = True
        Else
            tsMain.Items("Delete").Enabled = False
        End If

    End Sub

    ' Händelse dubbelklickat på listvy
    ' Vad göra: Redigerad vald skodel
    Private Sub lvwShoes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwShoes.DoubleClick

        ' The shoe editor opens only when exactly one shoe is selected.
        If lvwShoes.SelectedItems.Count <> 1 Then Exit Sub

        ' Redigera
        frmEditShoes.ShowDialog()

    End Sub

    ' Fält markerat i listvy
    Private Sub lvwShoes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwShoes.SelectedIndexChanged
        ' Delete
        tsMain.Items("Delete").Enabled = lvwShoes.SelectedItems.Count = 1
    End Sub

    ' Skor aktiva/inaktiva
    Private Sub lvwShoes_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvwShoes.ItemChecked
        ' ItemChecked fires for every change to a check box. While bListShoes is True the change
        ' is not written; otherwise the shoe's Tag and its new Checked state go to
        ' ChangeShoeStatus.
        If Not bListShoes Then ChangeShoeStatus(sConn, e.Item.Tag, e.Item.Checked)
    End Sub

    ' Meny Avsluta
    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for a file name, creates a new database there, stores the path in settings and lists
    ''' runs from it.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim saveFD As SaveFileDialog = New SaveFileDialog()

        ' Befintlig databas
        If saveFD.CheckFileExists = True Then GoTo SkipCreateDatabase

        ' Skapa databas
        With saveFD
            ' The extension and the filter restrict the dialog to Access .mdb files.
            .DefaultExt = "*.mdb"   ' Standardtyp MDB
            .Filter = My.Resources.strAccessDatabaseFilter    ' MDB-databas
            ' The dialog result is not read. On Cancel, FileName stays empty, so the Else branch
            ' runs and Preview is disabled.
            .ShowDialog()
            If .FileName.Length > 0 Then
                ' The new file is created before the settings are updated, so the settings point
                ' to the new path only after CreateDatabase has run.
                CreateDatabase(.FileName, 5)

                ' Ange ny databas i inställningar
                My.Settings.Database = .FileName
                ' Saving the settings makes the next start's Load find this file through its
                ' FileExists check.
                My.Settings.Save()

                ' Presentera databasen i statusfältet
                ssMain.Items(0).Text = My.Settings.Database

                ' Kopplingsvariabel
                sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ssMain.Items(0).Text
                ' Enumerera löprundor
                ListRuns(sConn, lvwMain, cboListRace.SelectedIndex, cboYear.Text, txtName.Text, _
                         txtDistanceMin.Text, txtDistanceMax.Text, cboShoes.SelectedIndex, mtbTimeMax.Text, "DESC", -1, False)
                ' Enable Preview button
                tsMain.Items(2).Enabled = True
            Else
                ' Disable Preview button
                tsMain.Items(2).Enabled = False
            End If
        End With

' Both the normal path and the jump end here, so the dialog is disposed in either case.
SkipCreateDatabase:
        saveFD.Dispose()
    End Sub

End Class
