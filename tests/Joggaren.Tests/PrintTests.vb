Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection

' Jobs 13, 14 and 20, printing: the run list (pdoc), the chart (chtStats.Printing) and the
' decorations report (pdoc2, six columns; pdoc3, seven, landscape), each shown by toolbar Preview,
' so its pages are images; Print after a Preview goes to the printer. Under Mono a preview too needs an installed
' printer: stubs/printer/setup. The rows: 70 marathons of 2024 in as many Swedish places, saved
' by frmAdd's own AddRun.
<TestFixture>
Public Class PrintTests
    Private strFile As String

    <OneTimeSetUp>
    Public Sub StartWithMarathons()
        strFile = StartWithNewDatabase()
        For i As Integer = 0 To 69
            Dim dt As Date = #1/1/2024#.AddDays(i)
            CallPrivate(Joggaren.My.MyProject.Forms.frmAdd, "AddRun", Main.sConn, "Maraton " & i, "Ort " & i, 1S, 12600 + i * 60,
                        dt.Year & "-" & dt.Month & "-" & dt.Day, "42195", "Sverige", "", "", "", "", "", "", "", "", 0, "Klubb " & i, False)
        Next
    End Sub

    <OneTimeTearDown>
    Public Sub Finish()
        CloseForms()
        File.Delete(strFile)
    End Sub

    ''' <summary>
    ''' Toolbar Preview, its dialog closed once it has drawn; the pages it shows are returned, copied,
    ''' as the dialog disposes them. (Mono's preview wraps its own preview controller in one with a
    ''' status dialog.)
    ''' </summary>
    Private Function PreviewPages(doc As PrintDocument) As PreviewPageInfo()
        Dim pages() As PreviewPageInfo = Nothing
        AnswerNext(Sub(frm)
                       Application.DoEvents()
                       frm.Refresh()
                       Dim pc As Object = doc.PrintController
                       pc = pc.GetType().GetField("underlyingController", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pc)
                       pages = CType(pc, PreviewPrintController).GetPreviewPageInfo().Select(Function(pg) New PreviewPageInfo(New Bitmap(pg.Image), pg.PhysicalSize)).ToArray()
                       frm.Close()
                   End Sub)
        ClickToolbar("Preview")
        Return pages
    End Function

    ''' <summary>
    ''' Whether the page has a pixel of which fits is true, from x0 to x1.
    ''' </summary>
    Private Function Ink(pg As PreviewPageInfo, x0 As Integer, x1 As Integer, fits As Func(Of Color, Boolean)) As Boolean
        Dim bmp As Bitmap = CType(pg.Image, Bitmap)
        For x As Integer = x0 To Math.Min(x1, bmp.Width - 1)
            For y As Integer = 0 To bmp.Height - 1
                If fits(bmp.GetPixel(x, y)) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The Running tab with the year 2024 chosen: the 70 marathons listed.
    ''' </summary>
    Private Sub ListRunsOf2024()
        ClickTab("Running")
        Main.EnumYears(Main.sConn, Main.cboYear)
        Main.cboYear.Text = "2024"
    End Sub

    <Test>
    Public Sub RunListIsPagedOntoA4()
        ListRunsOf2024()
        Assert.AreEqual(70, Main.lvwMain.Items.Count)
        Assert.AreEqual(2, PreviewPages(Main.pdoc).Length)
    End Sub

    <Test>
    Public Sub PrintAfterPreviewReachesThePrinter()
        ListRunsOf2024()
        PreviewPages(Main.pdoc)
        Dim bolPreview As Boolean = True
        Dim h As PrintPageEventHandler = Sub(o, e) bolPreview = Main.pdoc.PrintController.IsPreview
        AddHandler Main.pdoc.PrintPage, h
        AnswerNext(Sub(frm) CType(frm.AcceptButton, Button).PerformClick())
        ClickToolbar("Print")
        RemoveHandler Main.pdoc.PrintPage, h
        Assert.IsFalse(bolPreview)
    End Sub

    <Test>
    Public Sub ChartPrintsItsBars()
        ClickTab("Chart")
        Main.cboChartYear.Text = "2024"
        ' As toolbar Print does; its Print(True) would go to the printer.
        Main.chtStats.Printing.PrintDocument.DefaultPageSettings.Landscape = True
        Dim pc As New PreviewPrintController()
        Main.chtStats.Printing.PrintDocument.PrintController = pc
        Main.chtStats.Printing.PrintDocument.Print()
        Dim pages() As PreviewPageInfo = pc.GetPreviewPageInfo()
        Assert.AreEqual(1, pages.Length)
        ' January to March stand in the left half; the legend's colour square is at the right.
        Assert.IsTrue(Ink(pages(0), 0, pages(0).Image.Width \ 2, Function(c) c.ToArgb() = Color.SteelBlue.ToArgb()))
    End Sub

    <Test>
    Public Sub BadgeReportPrintsSixColumnsOnA4()
        ClickTab("Decorations")
        ' Plakett i guld: up to 75 marathons.
        Main.lvwDecorations.Items(7).Selected = True
        Assert.AreEqual({70, 6}, {Main.lvwReport.Items.Count, Main.lvwReport.Columns.Count})
        Assert.AreEqual(2, PreviewPages(Main.pdoc2).Length)
    End Sub

    <Test>
    Public Sub VikingReportPrintsTheSeventhColumn()
        ClickTab("Decorations")
        ' Vikingatrofé: 20 places, with the organizer as seventh column.
        Main.lvwDecorations.Items(13).Selected = True
        Assert.AreEqual({20, 7}, {Main.lvwReport.Items.Count, Main.lvwReport.Columns.Count})
        Dim pages() As PreviewPageInfo = PreviewPages(Main.pdoc3)
        Assert.AreEqual(1, pages.Length)
        ' The seventh column starts 680 right of the left margin of 98, past the end of the sixth.
        Assert.IsTrue(Ink(pages(0), 778, Integer.MaxValue, Function(c) c.GetBrightness() < 0.5))
    End Sub

End Class
