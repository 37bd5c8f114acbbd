<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cboListRace = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboYear = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDistanceMin = New System.Windows.Forms.TextBox()
        Me.txtDistanceMax = New System.Windows.Forms.TextBox()
        Me.lblShoes = New System.Windows.Forms.Label()
        Me.cboShoes = New System.Windows.Forms.ComboBox()
        Me.lblTimeMax = New System.Windows.Forms.Label()
        Me.mtbTimeMax = New System.Windows.Forms.MaskedTextBox()
        Me.lvwMain = New System.Windows.Forms.ListView()
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblStats = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cboChartYear = New System.Windows.Forms.ComboBox()
        Me.cboChart = New System.Windows.Forms.ComboBox()
        Me.cboRace = New System.Windows.Forms.ComboBox()
        Me.cboChartYearPrev = New System.Windows.Forms.ComboBox()
        Me.chtStats = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbTraining = New System.Windows.Forms.RadioButton()
        Me.rbRace = New System.Windows.Forms.RadioButton()
        Me.lblFastestMarathon = New System.Windows.Forms.Label()
        Me.lblFastestMarathonValue = New System.Windows.Forms.Label()
        Me.lblFastestHalfMarathon = New System.Windows.Forms.Label()
        Me.lblFastestHalfMarathonValue = New System.Windows.Forms.Label()
        Me.lblFastest10km = New System.Windows.Forms.Label()
        Me.lblFastest10kmValue = New System.Windows.Forms.Label()
        Me.lblFastest5km = New System.Windows.Forms.Label()
        Me.lblFastest5kmValue = New System.Windows.Forms.Label()
        Me.lblFastestRun = New System.Windows.Forms.Label()
        Me.lblFastestRunValue = New System.Windows.Forms.Label()
        Me.lblLongestRun = New System.Windows.Forms.Label()
        Me.lblLongestRunValue = New System.Windows.Forms.Label()
        Me.lblTotalDistance = New System.Windows.Forms.Label()
        Me.lblTotalDistanceValue = New System.Windows.Forms.Label()
        Me.lblTotalRuns = New System.Windows.Forms.Label()
        Me.lblTotalRunsValue = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkShowOnlyActiveShoes = New System.Windows.Forms.CheckBox()
        Me.lvwShoes = New System.Windows.Forms.ListView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblTempo1 = New System.Windows.Forms.Label()
        Me.mtb1 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.mtb2 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.lblDistance1 = New System.Windows.Forms.Label()
        Me.mtb3 = New System.Windows.Forms.MaskedTextBox()
        Me.lblTime1 = New System.Windows.Forms.Label()
        Me.mtb4 = New System.Windows.Forms.MaskedTextBox()
        Me.lblTempo2 = New System.Windows.Forms.Label()
        Me.lblTempoResult = New System.Windows.Forms.Label()
        Me.gb4 = New System.Windows.Forms.GroupBox()
        Me.lblDistance2 = New System.Windows.Forms.Label()
        Me.mtb5 = New System.Windows.Forms.MaskedTextBox()
        Me.lblTempo3 = New System.Windows.Forms.Label()
        Me.mtb6 = New System.Windows.Forms.MaskedTextBox()
        Me.lblTime2 = New System.Windows.Forms.Label()
        Me.lblTimeResult = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.lvwEvents = New System.Windows.Forms.ListView()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.llUrl = New System.Windows.Forms.LinkLabel()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.cboAimsSelect = New System.Windows.Forms.ComboBox()
        Me.cboAims = New System.Windows.Forms.ComboBox()
        Me.btnEditAim = New System.Windows.Forms.Button()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblAimDistance = New System.Windows.Forms.Label()
        Me.lblRunnedDistance = New System.Windows.Forms.Label()
        Me.lblPacer = New System.Windows.Forms.Label()
        Me.lblRemainingDistance = New System.Windows.Forms.Label()
        Me.lblDifference = New System.Windows.Forms.Label()
        Me.lblTimeLeft = New System.Windows.Forms.Label()
        Me.lblAverage = New System.Windows.Forms.Label()
        Me.picFlag = New System.Windows.Forms.PictureBox()
        Me.picAim = New System.Windows.Forms.PictureBox()
        Me.picRunner = New System.Windows.Forms.PictureBox()
        Me.picRunnedDistance = New System.Windows.Forms.PictureBox()
        Me.picBehind = New System.Windows.Forms.PictureBox()
        Me.picPacer = New System.Windows.Forms.PictureBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.rbMale = New System.Windows.Forms.RadioButton()
        Me.rbFemale = New System.Windows.Forms.RadioButton()
        Me.chkHideVirtual = New System.Windows.Forms.CheckBox()
        Me.lblDecorations = New System.Windows.Forms.Label()
        Me.llSms = New System.Windows.Forms.LinkLabel()
        Me.scDecorations = New System.Windows.Forms.SplitContainer()
        Me.lvwDecorations = New System.Windows.Forms.ListView()
        Me.lvwReport = New System.Windows.Forms.ListView()
        Me.ils16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ils32 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrType = New System.Windows.Forms.Timer(Me.components)
        Me.pdoc = New System.Drawing.Printing.PrintDocument()
        Me.pdoc2 = New System.Drawing.Printing.PrintDocument()
        Me.pdoc3 = New System.Drawing.Printing.PrintDocument()
        Me.pdia = New System.Windows.Forms.PrintDialog()
        Me.ppd = New System.Windows.Forms.PrintPreviewDialog()
        Me.msMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.cmsMain.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.chtStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gb4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.scDecorations.Panel1.SuspendLayout()
        Me.scDecorations.Panel2.SuspendLayout()
        Me.scDecorations.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(780, 24)
        Me.msMain.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.ToolStripSeparator1, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&Arkiv"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Text = My.Resources.strCreateNewDatabase
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = My.Resources.strOpen
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Text = My.Resources.strBackupDatabase
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = My.Resources.strExit
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettings})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Verktyg"
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Inställningar..."
        '
        'tsMain
        '
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(780, 39)
        Me.tsMain.TabIndex = 1
        '
        'ssMain
        '
        Me.ssMain.Location = New System.Drawing.Point(0, 538)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(780, 22)
        Me.ssMain.TabIndex = 3
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Controls.Add(Me.TabPage4)
        Me.tabMain.Controls.Add(Me.TabPage5)
        Me.tabMain.Controls.Add(Me.TabPage6)
        Me.tabMain.Controls.Add(Me.TabPage7)
        Me.tabMain.Controls.Add(Me.TabPage8)
        Me.tabMain.Location = New System.Drawing.Point(4, 64)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(758, 433)
        Me.tabMain.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblType)
        Me.TabPage1.Controls.Add(Me.cboListRace)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cboYear)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtDistanceMin)
        Me.TabPage1.Controls.Add(Me.txtDistanceMax)
        Me.TabPage1.Controls.Add(Me.lblShoes)
        Me.TabPage1.Controls.Add(Me.cboShoes)
        Me.TabPage1.Controls.Add(Me.lblTimeMax)
        Me.TabPage1.Controls.Add(Me.mtbTimeMax)
        Me.TabPage1.Controls.Add(Me.lvwMain)
        Me.TabPage1.Controls.Add(Me.lblStats)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(4, 6)
        Me.lblType.Name = "lblType"
        Me.lblType.TabIndex = 0
        Me.lblType.Text = My.Resources.strType
        '
        'cboListRace
        '
        Me.cboListRace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboListRace.Name = "cboListRace"
        Me.cboListRace.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(108, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "År"
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(108, 24)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(64, 21)
        Me.cboYear.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 4
        Me.Label2.Text = My.Resources.strName
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(176, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(120, 20)
        Me.txtName.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(300, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Distans min - max (m)"
        '
        'txtDistanceMin
        '
        Me.txtDistanceMin.Location = New System.Drawing.Point(300, 24)
        Me.txtDistanceMin.Name = "txtDistanceMin"
        Me.txtDistanceMin.Size = New System.Drawing.Size(60, 20)
        Me.txtDistanceMin.TabIndex = 7
        '
        'txtDistanceMax
        '
        Me.txtDistanceMax.Location = New System.Drawing.Point(364, 24)
        Me.txtDistanceMax.Name = "txtDistanceMax"
        Me.txtDistanceMax.Size = New System.Drawing.Size(60, 20)
        Me.txtDistanceMax.TabIndex = 8
        '
        'lblShoes
        '
        Me.lblShoes.AutoSize = True
        Me.lblShoes.Location = New System.Drawing.Point(436, 6)
        Me.lblShoes.Name = "lblShoes"
        Me.lblShoes.TabIndex = 9
        '
        'cboShoes
        '
        Me.cboShoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShoes.Location = New System.Drawing.Point(436, 24)
        Me.cboShoes.Name = "cboShoes"
        Me.cboShoes.Size = New System.Drawing.Size(150, 21)
        Me.cboShoes.TabIndex = 10
        '
        'lblTimeMax
        '
        Me.lblTimeMax.AutoSize = True
        Me.lblTimeMax.Location = New System.Drawing.Point(592, 6)
        Me.lblTimeMax.Name = "lblTimeMax"
        Me.lblTimeMax.TabIndex = 11
        Me.lblTimeMax.Text = "Maxtid"
        '
        'mtbTimeMax
        '
        Me.mtbTimeMax.Location = New System.Drawing.Point(592, 24)
        Me.mtbTimeMax.Mask = "00:00:00"
        Me.mtbTimeMax.Name = "mtbTimeMax"
        Me.mtbTimeMax.Size = New System.Drawing.Size(64, 20)
        Me.mtbTimeMax.TabIndex = 12
        '
        'lvwMain
        '
        Me.lvwMain.ContextMenuStrip = Me.cmsMain
        Me.lvwMain.Name = "lvwMain"
        Me.lvwMain.TabIndex = 13
        Me.lvwMain.UseCompatibleStateImageBehavior = False
        '
        'cmsMain
        '
        Me.cmsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopy})
        Me.cmsMain.Name = "cmsMain"
        Me.cmsMain.Size = New System.Drawing.Size(120, 26)
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiCopy.Text = "Kopiera"
        '
        'lblStats
        '
        Me.lblStats.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStats.Name = "lblStats"
        Me.lblStats.Size = New System.Drawing.Size(750, 18)
        Me.lblStats.TabIndex = 14
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cboChartYear)
        Me.TabPage2.Controls.Add(Me.cboChart)
        Me.TabPage2.Controls.Add(Me.cboRace)
        Me.TabPage2.Controls.Add(Me.cboChartYearPrev)
        Me.TabPage2.Controls.Add(Me.chtStats)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cboChartYear
        '
        Me.cboChartYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartYear.Name = "cboChartYear"
        Me.cboChartYear.TabIndex = 0
        '
        'cboChart
        '
        Me.cboChart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChart.Name = "cboChart"
        Me.cboChart.TabIndex = 1
        '
        'cboRace
        '
        Me.cboRace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRace.Name = "cboRace"
        Me.cboRace.TabIndex = 2
        '
        'cboChartYearPrev
        '
        Me.cboChartYearPrev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartYearPrev.Location = New System.Drawing.Point(292, 12)
        Me.cboChartYearPrev.Name = "cboChartYearPrev"
        Me.cboChartYearPrev.Size = New System.Drawing.Size(60, 21)
        Me.cboChartYearPrev.TabIndex = 3
        '
        'chtStats
        '
        ChartArea1.Name = "ChartArea1"
        Me.chtStats.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.chtStats.Legends.Add(Legend1)
        Me.chtStats.Name = "chtStats"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.chtStats.Series.Add(Series1)
        Me.chtStats.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.rbAll)
        Me.TabPage3.Controls.Add(Me.rbTraining)
        Me.TabPage3.Controls.Add(Me.rbRace)
        Me.TabPage3.Controls.Add(Me.lblFastestMarathon)
        Me.TabPage3.Controls.Add(Me.lblFastestMarathonValue)
        Me.TabPage3.Controls.Add(Me.lblFastestHalfMarathon)
        Me.TabPage3.Controls.Add(Me.lblFastestHalfMarathonValue)
        Me.TabPage3.Controls.Add(Me.lblFastest10km)
        Me.TabPage3.Controls.Add(Me.lblFastest10kmValue)
        Me.TabPage3.Controls.Add(Me.lblFastest5km)
        Me.TabPage3.Controls.Add(Me.lblFastest5kmValue)
        Me.TabPage3.Controls.Add(Me.lblFastestRun)
        Me.TabPage3.Controls.Add(Me.lblFastestRunValue)
        Me.TabPage3.Controls.Add(Me.lblLongestRun)
        Me.TabPage3.Controls.Add(Me.lblLongestRunValue)
        Me.TabPage3.Controls.Add(Me.lblTotalDistance)
        Me.TabPage3.Controls.Add(Me.lblTotalDistanceValue)
        Me.TabPage3.Controls.Add(Me.lblTotalRuns)
        Me.TabPage3.Controls.Add(Me.lblTotalRunsValue)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.Location = New System.Drawing.Point(12, 12)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.TabIndex = 0
        Me.rbAll.TabStop = True
        Me.rbAll.Text = My.Resources.strAllTypes
        '
        'rbTraining
        '
        Me.rbTraining.AutoSize = True
        Me.rbTraining.Location = New System.Drawing.Point(132, 12)
        Me.rbTraining.Name = "rbTraining"
        Me.rbTraining.TabIndex = 1
        Me.rbTraining.Text = My.Resources.strTraining
        '
        'rbRace
        '
        Me.rbRace.AutoSize = True
        Me.rbRace.Location = New System.Drawing.Point(252, 12)
        Me.rbRace.Name = "rbRace"
        Me.rbRace.TabIndex = 2
        Me.rbRace.Text = My.Resources.strCompetition
        '
        'lblFastestMarathon
        '
        Me.lblFastestMarathon.AutoSize = True
        Me.lblFastestMarathon.Location = New System.Drawing.Point(12, 48)
        Me.lblFastestMarathon.Name = "lblFastestMarathon"
        Me.lblFastestMarathon.TabIndex = 3
        Me.lblFastestMarathon.Text = "Snabbaste maraton:"
        '
        'lblFastestMarathonValue
        '
        Me.lblFastestMarathonValue.AutoSize = True
        Me.lblFastestMarathonValue.Location = New System.Drawing.Point(200, 48)
        Me.lblFastestMarathonValue.Name = "lblFastestMarathonValue"
        Me.lblFastestMarathonValue.TabIndex = 4
        '
        'lblFastestHalfMarathon
        '
        Me.lblFastestHalfMarathon.AutoSize = True
        Me.lblFastestHalfMarathon.Location = New System.Drawing.Point(12, 72)
        Me.lblFastestHalfMarathon.Name = "lblFastestHalfMarathon"
        Me.lblFastestHalfMarathon.TabIndex = 5
        Me.lblFastestHalfMarathon.Text = "Snabbaste halvmaraton:"
        '
        'lblFastestHalfMarathonValue
        '
        Me.lblFastestHalfMarathonValue.AutoSize = True
        Me.lblFastestHalfMarathonValue.Location = New System.Drawing.Point(200, 72)
        Me.lblFastestHalfMarathonValue.Name = "lblFastestHalfMarathonValue"
        Me.lblFastestHalfMarathonValue.TabIndex = 6
        '
        'lblFastest10km
        '
        Me.lblFastest10km.AutoSize = True
        Me.lblFastest10km.Location = New System.Drawing.Point(12, 96)
        Me.lblFastest10km.Name = "lblFastest10km"
        Me.lblFastest10km.TabIndex = 7
        Me.lblFastest10km.Text = "Snabbaste 10 km:"
        '
        'lblFastest10kmValue
        '
        Me.lblFastest10kmValue.AutoSize = True
        Me.lblFastest10kmValue.Location = New System.Drawing.Point(200, 96)
        Me.lblFastest10kmValue.Name = "lblFastest10kmValue"
        Me.lblFastest10kmValue.TabIndex = 8
        '
        'lblFastest5km
        '
        Me.lblFastest5km.AutoSize = True
        Me.lblFastest5km.Location = New System.Drawing.Point(12, 120)
        Me.lblFastest5km.Name = "lblFastest5km"
        Me.lblFastest5km.TabIndex = 9
        Me.lblFastest5km.Text = "Snabbaste 5 km:"
        '
        'lblFastest5kmValue
        '
        Me.lblFastest5kmValue.AutoSize = True
        Me.lblFastest5kmValue.Location = New System.Drawing.Point(200, 120)
        Me.lblFastest5kmValue.Name = "lblFastest5kmValue"
        Me.lblFastest5kmValue.TabIndex = 10
        '
        'lblFastestRun
        '
        Me.lblFastestRun.AutoSize = True
        Me.lblFastestRun.Location = New System.Drawing.Point(12, 144)
        Me.lblFastestRun.Name = "lblFastestRun"
        Me.lblFastestRun.TabIndex = 11
        Me.lblFastestRun.Text = "Snabbaste tempo:"
        '
        'lblFastestRunValue
        '
        Me.lblFastestRunValue.AutoSize = True
        Me.lblFastestRunValue.Location = New System.Drawing.Point(200, 144)
        Me.lblFastestRunValue.Name = "lblFastestRunValue"
        Me.lblFastestRunValue.TabIndex = 12
        '
        'lblLongestRun
        '
        Me.lblLongestRun.AutoSize = True
        Me.lblLongestRun.Location = New System.Drawing.Point(12, 168)
        Me.lblLongestRun.Name = "lblLongestRun"
        Me.lblLongestRun.TabIndex = 13
        Me.lblLongestRun.Text = "Längsta löprunda:"
        '
        'lblLongestRunValue
        '
        Me.lblLongestRunValue.AutoSize = True
        Me.lblLongestRunValue.Location = New System.Drawing.Point(200, 168)
        Me.lblLongestRunValue.Name = "lblLongestRunValue"
        Me.lblLongestRunValue.TabIndex = 14
        '
        'lblTotalDistance
        '
        Me.lblTotalDistance.AutoSize = True
        Me.lblTotalDistance.Location = New System.Drawing.Point(12, 192)
        Me.lblTotalDistance.Name = "lblTotalDistance"
        Me.lblTotalDistance.TabIndex = 15
        Me.lblTotalDistance.Text = "Total distans:"
        '
        'lblTotalDistanceValue
        '
        Me.lblTotalDistanceValue.AutoSize = True
        Me.lblTotalDistanceValue.Location = New System.Drawing.Point(200, 192)
        Me.lblTotalDistanceValue.Name = "lblTotalDistanceValue"
        Me.lblTotalDistanceValue.TabIndex = 16
        '
        'lblTotalRuns
        '
        Me.lblTotalRuns.AutoSize = True
        Me.lblTotalRuns.Location = New System.Drawing.Point(12, 216)
        Me.lblTotalRuns.Name = "lblTotalRuns"
        Me.lblTotalRuns.TabIndex = 17
        Me.lblTotalRuns.Text = "Antal löprundor:"
        '
        'lblTotalRunsValue
        '
        Me.lblTotalRunsValue.AutoSize = True
        Me.lblTotalRunsValue.Location = New System.Drawing.Point(200, 216)
        Me.lblTotalRunsValue.Name = "lblTotalRunsValue"
        Me.lblTotalRunsValue.TabIndex = 18
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkShowOnlyActiveShoes)
        Me.TabPage4.Controls.Add(Me.lvwShoes)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkShowOnlyActiveShoes
        '
        Me.chkShowOnlyActiveShoes.AutoSize = True
        Me.chkShowOnlyActiveShoes.Location = New System.Drawing.Point(4, 6)
        Me.chkShowOnlyActiveShoes.Name = "chkShowOnlyActiveShoes"
        Me.chkShowOnlyActiveShoes.TabIndex = 0
        Me.chkShowOnlyActiveShoes.Text = "Visa endast aktiva skor"
        '
        'lvwShoes
        '
        Me.lvwShoes.CheckBoxes = True
        Me.lvwShoes.Location = New System.Drawing.Point(2, 32)
        Me.lvwShoes.Name = "lvwShoes"
        Me.lvwShoes.TabIndex = 1
        Me.lvwShoes.UseCompatibleStateImageBehavior = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.gb1)
        Me.TabPage5.Controls.Add(Me.gb2)
        Me.TabPage5.Controls.Add(Me.gb3)
        Me.TabPage5.Controls.Add(Me.gb4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblTempo1)
        Me.gb1.Controls.Add(Me.mtb1)
        Me.gb1.Controls.Add(Me.lbl1)
        Me.gb1.Location = New System.Drawing.Point(6, 6)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(736, 52)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        '
        'lblTempo1
        '
        Me.lblTempo1.AutoSize = True
        Me.lblTempo1.Location = New System.Drawing.Point(10, 23)
        Me.lblTempo1.Name = "lblTempo1"
        Me.lblTempo1.TabIndex = 0
        '
        'mtb1
        '
        Me.mtb1.Location = New System.Drawing.Point(110, 20)
        Me.mtb1.Name = "mtb1"
        Me.mtb1.Size = New System.Drawing.Size(64, 20)
        Me.mtb1.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(184, 23)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "min/km ="
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.lblSpeed)
        Me.gb2.Controls.Add(Me.mtb2)
        Me.gb2.Controls.Add(Me.lbl2)
        Me.gb2.Location = New System.Drawing.Point(6, 64)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(736, 52)
        Me.gb2.TabIndex = 1
        Me.gb2.TabStop = False
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(10, 23)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.TabIndex = 0
        '
        'mtb2
        '
        Me.mtb2.Location = New System.Drawing.Point(110, 20)
        Me.mtb2.Name = "mtb2"
        Me.mtb2.Size = New System.Drawing.Size(64, 20)
        Me.mtb2.TabIndex = 1
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(184, 23)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "km/h ="
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.lblDistance1)
        Me.gb3.Controls.Add(Me.mtb3)
        Me.gb3.Controls.Add(Me.lblTime1)
        Me.gb3.Controls.Add(Me.mtb4)
        Me.gb3.Controls.Add(Me.lblTempo2)
        Me.gb3.Controls.Add(Me.lblTempoResult)
        Me.gb3.Location = New System.Drawing.Point(6, 122)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(736, 80)
        Me.gb3.TabIndex = 2
        Me.gb3.TabStop = False
        '
        'lblDistance1
        '
        Me.lblDistance1.AutoSize = True
        Me.lblDistance1.Location = New System.Drawing.Point(10, 23)
        Me.lblDistance1.Name = "lblDistance1"
        Me.lblDistance1.TabIndex = 0
        '
        'mtb3
        '
        Me.mtb3.Location = New System.Drawing.Point(110, 20)
        Me.mtb3.Name = "mtb3"
        Me.mtb3.Size = New System.Drawing.Size(64, 20)
        Me.mtb3.TabIndex = 1
        '
        'lblTime1
        '
        Me.lblTime1.AutoSize = True
        Me.lblTime1.Location = New System.Drawing.Point(10, 51)
        Me.lblTime1.Name = "lblTime1"
        Me.lblTime1.TabIndex = 2
        '
        'mtb4
        '
        Me.mtb4.Location = New System.Drawing.Point(110, 48)
        Me.mtb4.Name = "mtb4"
        Me.mtb4.Size = New System.Drawing.Size(64, 20)
        Me.mtb4.TabIndex = 3
        '
        'lblTempo2
        '
        Me.lblTempo2.AutoSize = True
        Me.lblTempo2.Location = New System.Drawing.Point(200, 37)
        Me.lblTempo2.Name = "lblTempo2"
        Me.lblTempo2.TabIndex = 4
        '
        'lblTempoResult
        '
        Me.lblTempoResult.AutoSize = True
        Me.lblTempoResult.Location = New System.Drawing.Point(300, 37)
        Me.lblTempoResult.Name = "lblTempoResult"
        Me.lblTempoResult.TabIndex = 5
        '
        'gb4
        '
        Me.gb4.Controls.Add(Me.lblDistance2)
        Me.gb4.Controls.Add(Me.mtb5)
        Me.gb4.Controls.Add(Me.lblTempo3)
        Me.gb4.Controls.Add(Me.mtb6)
        Me.gb4.Controls.Add(Me.lblTime2)
        Me.gb4.Controls.Add(Me.lblTimeResult)
        Me.gb4.Location = New System.Drawing.Point(6, 208)
        Me.gb4.Name = "gb4"
        Me.gb4.Size = New System.Drawing.Size(736, 80)
        Me.gb4.TabIndex = 3
        Me.gb4.TabStop = False
        '
        'lblDistance2
        '
        Me.lblDistance2.AutoSize = True
        Me.lblDistance2.Location = New System.Drawing.Point(10, 23)
        Me.lblDistance2.Name = "lblDistance2"
        Me.lblDistance2.TabIndex = 0
        '
        'mtb5
        '
        Me.mtb5.Location = New System.Drawing.Point(110, 20)
        Me.mtb5.Name = "mtb5"
        Me.mtb5.Size = New System.Drawing.Size(64, 20)
        Me.mtb5.TabIndex = 1
        '
        'lblTempo3
        '
        Me.lblTempo3.AutoSize = True
        Me.lblTempo3.Location = New System.Drawing.Point(10, 51)
        Me.lblTempo3.Name = "lblTempo3"
        Me.lblTempo3.TabIndex = 2
        '
        'mtb6
        '
        Me.mtb6.Location = New System.Drawing.Point(110, 48)
        Me.mtb6.Name = "mtb6"
        Me.mtb6.Size = New System.Drawing.Size(64, 20)
        Me.mtb6.TabIndex = 3
        '
        'lblTime2
        '
        Me.lblTime2.AutoSize = True
        Me.lblTime2.Location = New System.Drawing.Point(200, 37)
        Me.lblTime2.Name = "lblTime2"
        Me.lblTime2.TabIndex = 4
        '
        'lblTimeResult
        '
        Me.lblTimeResult.AutoSize = True
        Me.lblTimeResult.Location = New System.Drawing.Point(300, 37)
        Me.lblTimeResult.Name = "lblTimeResult"
        Me.lblTimeResult.TabIndex = 5
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.sc)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'sc
        '
        Me.sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sc.Name = "sc"
        '
        'sc.Panel1
        '
        Me.sc.Panel1.Controls.Add(Me.lvwEvents)
        '
        'sc.Panel2
        '
        Me.sc.Panel2.Controls.Add(Me.txtDescription)
        Me.sc.Panel2.Controls.Add(Me.llUrl)
        Me.sc.Size = New System.Drawing.Size(750, 403)
        Me.sc.SplitterDistance = 340
        Me.sc.TabIndex = 0
        '
        'lvwEvents
        '
        Me.lvwEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwEvents.Name = "lvwEvents"
        Me.lvwEvents.TabIndex = 0
        Me.lvwEvents.UseCompatibleStateImageBehavior = False
        '
        'txtDescription
        '
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.TabIndex = 0
        '
        'llUrl
        '
        Me.llUrl.AutoSize = True
        Me.llUrl.Name = "llUrl"
        Me.llUrl.TabIndex = 1
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.cboAimsSelect)
        Me.TabPage7.Controls.Add(Me.cboAims)
        Me.TabPage7.Controls.Add(Me.btnEditAim)
        Me.TabPage7.Controls.Add(Me.lblStartDate)
        Me.TabPage7.Controls.Add(Me.lblEndDate)
        Me.TabPage7.Controls.Add(Me.lblAimDistance)
        Me.TabPage7.Controls.Add(Me.lblRunnedDistance)
        Me.TabPage7.Controls.Add(Me.lblPacer)
        Me.TabPage7.Controls.Add(Me.lblRemainingDistance)
        Me.TabPage7.Controls.Add(Me.lblDifference)
        Me.TabPage7.Controls.Add(Me.lblTimeLeft)
        Me.TabPage7.Controls.Add(Me.lblAverage)
        Me.TabPage7.Controls.Add(Me.picFlag)
        Me.TabPage7.Controls.Add(Me.picAim)
        Me.TabPage7.Controls.Add(Me.picRunner)
        Me.TabPage7.Controls.Add(Me.picRunnedDistance)
        Me.TabPage7.Controls.Add(Me.picBehind)
        Me.TabPage7.Controls.Add(Me.picPacer)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'cboAimsSelect
        '
        Me.cboAimsSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAimsSelect.Location = New System.Drawing.Point(12, 12)
        Me.cboAimsSelect.Name = "cboAimsSelect"
        Me.cboAimsSelect.Size = New System.Drawing.Size(200, 21)
        Me.cboAimsSelect.TabIndex = 0
        '
        'cboAims
        '
        Me.cboAims.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAims.Location = New System.Drawing.Point(220, 12)
        Me.cboAims.Name = "cboAims"
        Me.cboAims.Size = New System.Drawing.Size(240, 21)
        Me.cboAims.TabIndex = 1
        '
        'btnEditAim
        '
        Me.btnEditAim.Enabled = False
        Me.btnEditAim.Location = New System.Drawing.Point(468, 11)
        Me.btnEditAim.Name = "btnEditAim"
        Me.btnEditAim.Size = New System.Drawing.Size(90, 23)
        Me.btnEditAim.TabIndex = 2
        Me.btnEditAim.Text = My.Resources.strEdit
        Me.btnEditAim.UseVisualStyleBackColor = True
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(12, 48)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.TabIndex = 3
        Me.lblStartDate.Text = "Startdatum:"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(12, 68)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.TabIndex = 4
        Me.lblEndDate.Text = "Slutdatum:"
        '
        'lblAimDistance
        '
        Me.lblAimDistance.AutoSize = True
        Me.lblAimDistance.Location = New System.Drawing.Point(12, 88)
        Me.lblAimDistance.Name = "lblAimDistance"
        Me.lblAimDistance.TabIndex = 5
        Me.lblAimDistance.Text = "Måldistans (km):"
        '
        'lblRunnedDistance
        '
        Me.lblRunnedDistance.AutoSize = True
        Me.lblRunnedDistance.Location = New System.Drawing.Point(12, 108)
        Me.lblRunnedDistance.Name = "lblRunnedDistance"
        Me.lblRunnedDistance.TabIndex = 6
        Me.lblRunnedDistance.Text = "Avklarad distans (km):"
        '
        'lblPacer
        '
        Me.lblPacer.AutoSize = True
        Me.lblPacer.Location = New System.Drawing.Point(12, 128)
        Me.lblPacer.Name = "lblPacer"
        Me.lblPacer.TabIndex = 7
        Me.lblPacer.Text = "Farthållare (km):"
        '
        'lblRemainingDistance
        '
        Me.lblRemainingDistance.AutoSize = True
        Me.lblRemainingDistance.Location = New System.Drawing.Point(12, 148)
        Me.lblRemainingDistance.Name = "lblRemainingDistance"
        Me.lblRemainingDistance.TabIndex = 8
        Me.lblRemainingDistance.Text = "Återstående (km):"
        '
        'lblDifference
        '
        Me.lblDifference.AutoSize = True
        Me.lblDifference.Location = New System.Drawing.Point(12, 168)
        Me.lblDifference.Name = "lblDifference"
        Me.lblDifference.TabIndex = 9
        Me.lblDifference.Text = "Före eller efter farthållaren (km):"
        '
        'lblTimeLeft
        '
        Me.lblTimeLeft.AutoSize = True
        Me.lblTimeLeft.Location = New System.Drawing.Point(12, 188)
        Me.lblTimeLeft.Name = "lblTimeLeft"
        Me.lblTimeLeft.TabIndex = 10
        Me.lblTimeLeft.Text = "Tid kvar (dagar):"
        '
        'lblAverage
        '
        Me.lblAverage.AutoSize = True
        Me.lblAverage.Location = New System.Drawing.Point(12, 208)
        Me.lblAverage.Name = "lblAverage"
        Me.lblAverage.TabIndex = 11
        Me.lblAverage.Text = "Snittdistans (km/dag):"
        '
        'picFlag
        '
        Me.picFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFlag.Location = New System.Drawing.Point(388, 236)
        Me.picFlag.Name = "picFlag"
        Me.picFlag.Size = New System.Drawing.Size(24, 24)
        Me.picFlag.TabStop = False
        '
        'picAim
        '
        Me.picAim.BackColor = System.Drawing.Color.Silver
        Me.picAim.Location = New System.Drawing.Point(40, 260)
        Me.picAim.Name = "picAim"
        Me.picAim.Size = New System.Drawing.Size(356, 16)
        Me.picAim.TabStop = False
        '
        'picRunner
        '
        Me.picRunner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRunner.Location = New System.Drawing.Point(40, 286)
        Me.picRunner.Name = "picRunner"
        Me.picRunner.Size = New System.Drawing.Size(24, 24)
        Me.picRunner.TabStop = False
        '
        'picRunnedDistance
        '
        Me.picRunnedDistance.BackColor = System.Drawing.Color.LimeGreen
        Me.picRunnedDistance.Location = New System.Drawing.Point(40, 310)
        Me.picRunnedDistance.Name = "picRunnedDistance"
        Me.picRunnedDistance.Size = New System.Drawing.Size(356, 16)
        Me.picRunnedDistance.TabStop = False
        '
        'picBehind
        '
        Me.picBehind.BackColor = System.Drawing.Color.Red
        Me.picBehind.Location = New System.Drawing.Point(40, 336)
        Me.picBehind.Name = "picBehind"
        Me.picBehind.Size = New System.Drawing.Size(356, 16)
        Me.picBehind.TabStop = False
        '
        'picPacer
        '
        Me.picPacer.BackColor = System.Drawing.Color.SteelBlue
        Me.picPacer.Location = New System.Drawing.Point(40, 336)
        Me.picPacer.Name = "picPacer"
        Me.picPacer.Size = New System.Drawing.Size(356, 16)
        Me.picPacer.TabStop = False
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.rbMale)
        Me.TabPage8.Controls.Add(Me.rbFemale)
        Me.TabPage8.Controls.Add(Me.chkHideVirtual)
        Me.TabPage8.Controls.Add(Me.lblDecorations)
        Me.TabPage8.Controls.Add(Me.llSms)
        Me.TabPage8.Controls.Add(Me.scDecorations)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'rbMale
        '
        Me.rbMale.AutoSize = True
        Me.rbMale.Location = New System.Drawing.Point(6, 8)
        Me.rbMale.Name = "rbMale"
        Me.rbMale.Size = New System.Drawing.Size(64, 17)
        Me.rbMale.TabIndex = 0
        Me.rbMale.Text = "Man"
        '
        'rbFemale
        '
        Me.rbFemale.AutoSize = True
        Me.rbFemale.Location = New System.Drawing.Point(80, 8)
        Me.rbFemale.Name = "rbFemale"
        Me.rbFemale.Size = New System.Drawing.Size(76, 17)
        Me.rbFemale.TabIndex = 1
        Me.rbFemale.Text = "Kvinna"
        '
        'chkHideVirtual
        '
        Me.chkHideVirtual.AutoSize = True
        Me.chkHideVirtual.Location = New System.Drawing.Point(166, 8)
        Me.chkHideVirtual.Name = "chkHideVirtual"
        Me.chkHideVirtual.Size = New System.Drawing.Size(150, 17)
        Me.chkHideVirtual.TabIndex = 2
        Me.chkHideVirtual.Text = "Dölj virtuella lopp"
        '
        'lblDecorations
        '
        Me.lblDecorations.AutoSize = True
        Me.lblDecorations.Location = New System.Drawing.Point(330, 10)
        Me.lblDecorations.Name = "lblDecorations"
        Me.lblDecorations.TabIndex = 3
        Me.lblDecorations.Text = "Svenska Maratonsällskapet:"
        '
        'llSms
        '
        Me.llSms.AutoSize = True
        Me.llSms.Location = New System.Drawing.Point(500, 10)
        Me.llSms.Name = "llSms"
        Me.llSms.TabIndex = 4
        Me.llSms.TabStop = True
        Me.llSms.Text = "http://www.marathon.se"
        '
        'scDecorations
        '
        Me.scDecorations.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.scDecorations.Name = "scDecorations"
        '
        'scDecorations.Panel1
        '
        Me.scDecorations.Panel1.Controls.Add(Me.lvwDecorations)
        '
        'scDecorations.Panel2
        '
        Me.scDecorations.Panel2.Controls.Add(Me.lvwReport)
        Me.scDecorations.Size = New System.Drawing.Size(750, 360)
        Me.scDecorations.SplitterDistance = 384
        Me.scDecorations.TabIndex = 5
        '
        'lvwDecorations
        '
        Me.lvwDecorations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDecorations.Name = "lvwDecorations"
        Me.lvwDecorations.TabIndex = 0
        Me.lvwDecorations.UseCompatibleStateImageBehavior = False
        '
        'lvwReport
        '
        Me.lvwReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwReport.Name = "lvwReport"
        Me.lvwReport.TabIndex = 0
        Me.lvwReport.UseCompatibleStateImageBehavior = False
        '
        'ils16
        '
        Me.ils16.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        '
        'ils32
        '
        Me.ils32.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        '
        'pdia
        '
        Me.pdia.UseEXDialog = True
        '
        'ppd
        '
        Me.ppd.Name = "ppd"
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(780, 560)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Joggaren"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.cmsMain.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.chtStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gb4.ResumeLayout(False)
        Me.gb4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.Panel2.PerformLayout()
        Me.sc.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.scDecorations.Panel1.ResumeLayout(False)
        Me.scDecorations.Panel2.ResumeLayout(False)
        Me.scDecorations.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents llUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents gb4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistance2 As System.Windows.Forms.Label
    Friend WithEvents mtb6 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblTempo3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mtb5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTime2 As System.Windows.Forms.Label
    Friend WithEvents lblTimeResult As System.Windows.Forms.Label
    Friend WithEvents lblFastestMarathon As System.Windows.Forms.Label
    Friend WithEvents lblFastestHalfMarathon As System.Windows.Forms.Label
    Friend WithEvents lblFastest10km As System.Windows.Forms.Label
    Friend WithEvents lblFastestRun As System.Windows.Forms.Label
    Friend WithEvents lblLongestRun As System.Windows.Forms.Label
    Friend WithEvents lblTotalDistance As System.Windows.Forms.Label
    Friend WithEvents lblTotalRuns As System.Windows.Forms.Label
    Friend WithEvents pdoc2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdoc3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents mtbTimeMax As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblTimeMax As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents cboAimsSelect As System.Windows.Forms.ComboBox
    Friend WithEvents cboAims As System.Windows.Forms.ComboBox
    Friend WithEvents lblAimDistance As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblRunnedDistance As System.Windows.Forms.Label
    Friend WithEvents lblPacer As System.Windows.Forms.Label
    Friend WithEvents lblDifference As System.Windows.Forms.Label
    Friend WithEvents picPacer As System.Windows.Forms.PictureBox
    Friend WithEvents picAim As System.Windows.Forms.PictureBox
    Friend WithEvents picRunnedDistance As System.Windows.Forms.PictureBox
    Friend WithEvents lblTimeLeft As System.Windows.Forms.Label
    Friend WithEvents btnEditAim As System.Windows.Forms.Button
    Friend WithEvents picFlag As System.Windows.Forms.PictureBox
    Friend WithEvents picBehind As System.Windows.Forms.PictureBox
    Friend WithEvents picRunner As System.Windows.Forms.PictureBox
    Friend WithEvents lblRemainingDistance As System.Windows.Forms.Label
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ils16 As System.Windows.Forms.ImageList
    Friend WithEvents chkShowOnlyActiveShoes As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents scDecorations As System.Windows.Forms.SplitContainer
    Friend WithEvents lblDecorations As System.Windows.Forms.Label
    Friend WithEvents llSms As System.Windows.Forms.LinkLabel
    Friend WithEvents lvwDecorations As System.Windows.Forms.ListView
    Friend WithEvents lvwRaces As System.Windows.Forms.ListView
    Friend WithEvents lvwReport As System.Windows.Forms.ListView
    Friend WithEvents lblFastestHalfMarathonValue As System.Windows.Forms.Label
    Friend WithEvents lblFastestMarathonValue As System.Windows.Forms.Label
    Friend WithEvents lblFastestRunValue As System.Windows.Forms.Label
    Friend WithEvents lblFastest10kmValue As System.Windows.Forms.Label
    Friend WithEvents lblLongestRunValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalDistanceValue As System.Windows.Forms.Label
    Friend WithEvents pdia As System.Windows.Forms.PrintDialog
    Friend WithEvents ppd As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage

End Class
