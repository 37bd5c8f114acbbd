' Handles the Open and Save menu commands for an Access database file, the pace and speed
' calculator boxes, the statistics and decoration filter buttons, the splitter layout, and three
' table printouts. Opening a file stores its path in the settings and the status bar, builds the
' connection string kept in sConn, adds a Settings table if the file has none, refills the year
' and shoe lists, and then refreshes only the tab that is showing. The three print documents share
' the iRow field: each BeginPrint resets it to zero, and each PrintPage carries on from it, so
' later pages continue where the last page stopped. The filter handlers pass sConn and the checked
' buttons to GetStatistics and GetDecorations.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Threading
Imports System.Data.OleDB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the position reached in the list being printed. Before a row is drawn it is the
    ''' zero-based index of that row, and after it is incremented it is the one-based row number
    ''' printed in the first column. It is reset in every BeginPrint handler and must keep its value
    ''' between PrintPage calls.
    ''' </summary>
    Private iRow As Integer

    ''' <summary>
    ''' These controls are declared WithEvents so that the Handles clauses below can attach to their
    ''' events.
    ''' </summary>
    Friend WithEvents mtb4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtb3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents mtb2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents mtb1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTotalRunsValue As System.Windows.Forms.Label
    Friend WithEvents rbFemale As System.Windows.Forms.RadioButton
    Friend WithEvents rbMale As System.Windows.Forms.RadioButton
    Friend WithEvents lblFastest5kmValue As System.Windows.Forms.Label
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbTraining As System.Windows.Forms.RadioButton
    Friend WithEvents rbRace As System.Windows.Forms.RadioButton
    Friend WithEvents cboChartYearPrev As ComboBox

#Region " Controls "

    ''' <summary>
    ''' Points the form at a database the user picks and reloads everything that depends on it, in
    ''' this order: settings, connection string, table check, year and shoe lists, run list, chart
    ''' years, aims, and finally the active tab.
    ''' </summary>
    Private Sub mnuOpen_Click(sender As Object, e As System.EventArgs) Handles mnuOpen.Click
        Dim openFD As New OpenFileDialog

        With openFD
            .CheckFileExists = True
            .DefaultExt = "*.mdb"
            .Filter = My.Resources.strAccessDatabaseFilter
            ' The dialog result is ignored. A cancelled dialog leaves FileName empty, so the
            ' length test below skips all the reloading.
            .ShowDialog()

            If .FileName.Length > 0 Then
                My.Settings.Database = .FileName
                My.Settings.Save()
                ssMain.Items(0).Text = My.Settings.Database

                ' The connection string is built from the status bar text that was just set to the
                ' chosen path. sConn is then used by every later call in this handler and by the
                ' other handlers.
                sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ssMain.Items(0).Text

                ' The Settings table is created before any list is filled, so a file that lacks it
                ' can still be opened.
                If Not TableExists(sConn, "Settings") Then
                    CreateTable(sConn, "Settings")
                End If

                EnumYears(sConn, cboYear)
                EnumShoes(sConn, cboShoes)

                ' Runs are listed only when at least one year was found. With two or more entries
                ' index 1 is selected, and with a single entry the selection is left unchanged.
                If cboYear.Items.Count > 0 Then
                    If cboYear.Items.Count > 1 Then
                        cboYear.SelectedIndex = 1
                    End If

                    ' A failure while listing runs is shown in a message box titled with the
                    ' handler name, and the rest of the refresh still runs.
                    Try
                        ListRuns(sConn, lvwMain, cboListRace.SelectedIndex, cboYear.Text, txtName.Text, txtDistanceMin.Text, _
                                 txtDistanceMax.Text, cboShoes.SelectedIndex, mtbTimeMax.Text, "DESC", -1, False)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "mnuOpen_Click")
                    End Try
                End If

                EnumYears(sConn, cboChartYear)
                txtDescription.Text = ""

                ' Setting index 0 and then 1 makes sure the selection really changes, so
                ' SelectedIndexChanged is raised for index 1 even if it was already selected. This
                ' is done only when there are more than two entries.
                If cboAimsSelect.Items.Count > 2 Then
                    cboAimsSelect.SelectedIndex = 0
                    cboAimsSelect.SelectedIndex = 1
                End If

                ' Only the tab chosen by its Name is refreshed. For most tabs the toolbar's Print,
                ' Preview and Delete buttons are also set to match what that tab can act on.
                Select Case tabMain.SelectedTab.Name
                    Case "Running"
                        tsMain.Items("Delete").Enabled = (lvwMain.SelectedItems.Count = 1)
                    Case "Chart"
                        GetChart(sConn, cboChart.SelectedIndex, cboRace.SelectedIndex, cboChartYear.Text, cboChartYearPrev.Text)
                    Case "Statistics"
                        lblFastest5kmValue.Text = ""
                        lblFastest10kmValue.Text = ""
                        lblFastestHalfMarathonValue.Text = ""
                        lblFastestMarathonValue.Text = ""
                        lblFastestRunValue.Text = ""
                        lblLongestRunValue.Text = ""
                        lblTotalDistanceValue.Text = ""
                        lblTotalRunsValue.Text = ""

                        tsMain.Items("Print").Enabled = False
                        tsMain.Items("Preview").Enabled = False
                        tsMain.Items("Delete").Enabled = False

                        GetStatistics(sConn, rbAll.Checked, rbTraining.Checked, rbRace.Checked)
                    Case "Shoes"
                        ListShoes(sConn, lvwShoes, chkShowOnlyActiveShoes.Checked)
                    Case "Calculator"
                        tsMain.Items("Print").Enabled = False
                        tsMain.Items("Preview").Enabled = False
                        tsMain.Items("Delete").Enabled = False
                    Case "Events"
                        llUrl.Text = ""

                        ListEvents(sConn, lvwEvents)

                        tsMain.Items("Print").Enabled = False
                        tsMain.Items("Preview").Enabled = False
                        tsMain.Items("Delete").Enabled = (lvwEvents.SelectedItems.Count = 1)
                    Case "Aims"
                        tsMain.Items("Print").Enabled = False
                        tsMain.Items("Preview").Enabled = False
                        tsMain.Items("Delete").Enabled = False
                    Case "Decorations"
                        lvwDecorations.SelectedItems.Clear()
                        lvwReport.Items.Clear()

                        GetDecorations(sConn, lvwDecorations, False)

                        tsMain.Items("Delete").Enabled = False

                        ' The count shown is taken after lvwReport was cleared above.
                        ssMain.Items(2).Text = lvwReport.Items.Count & " st."
                        ssMain.Items(4).Text = ""

                End Select
            End If

            ' The dialog is disposed inside the With block, after its FileName has been read.
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Saves a copy of the open database file under a new name. The path in the status bar, and
    ''' with it sConn, stays on the original file.
    ''' </summary>
    Private Sub mnuSave_Click(sender As Object, e As System.EventArgs) Handles mnuSave.Click
        Dim saveFD As New SaveFileDialog

        With saveFD
            .DefaultExt = "*.mdb"
            .Filter = My.Resources.strAccessDatabaseFilter
            .FileName = ssMain.Items(0).Text
            .ShowDialog()

            ' The copy is skipped when the dialog returns no name or the same path as the open
            ' file. The comparison ignores case, so "C:\Run.mdb" and "c:\run.mdb" count as the
            ' same file.
            If .FileName.Length > 0 AndAlso String.Compare(.FileName, ssMain.Items(0).Text, True) <> 0 Then
                Try
                    ' A copy that fails is reported in a message box and not raised further.
                    FileCopy(ssMain.Items(0).Text, .FileName)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If

            .Dispose()
        End With
    End Sub

    Private Sub mnuSettings_Click(sender As Object, e As System.EventArgs) Handles mnuSettings.Click
        frmSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Converts a pace typed as minutes and seconds per km into km/h. Characters 1 to 2 are read as
    ''' minutes and characters 4 onward as seconds; a part that is not numeric stays 0. The speed is
    ''' 3600 divided by the total seconds. For example, "05:00" gives 300 s and 12.0 km/h, and
    ''' "05:30" gives 330 s and 10.9 km/h.
    ''' </summary>
    Private Sub mtb1_TextChanged(sender As Object, e As System.EventArgs) Handles mtb1.TextChanged
        Dim iMin, iSec As Integer

        If IsNumeric(Microsoft.VisualBasic.Left(mtb1.Text, 2)) Then
            iMin = CInt(Microsoft.VisualBasic.Left(mtb1.Text, 2))
        End If
        If IsNumeric(Microsoft.VisualBasic.Mid(mtb1.Text, 4)) Then
            iSec = CInt(Microsoft.VisualBasic.Mid(mtb1.Text, 4))
        End If

        ' The division is done only when the total time is above zero, which rules out a divide by
        ' zero on an empty or all-zero entry.
        If iMin > 0 Or iSec > 0 Then
            lbl1.Text = "min/km = " & Format((1 / ((iMin * 60 + iSec) / 3600)), "0.0") & " km/h"
        Else
            lbl1.Text = "min/km ="
        End If
    End Sub

    Private Sub mtb2_TextChanged(sender As Object, e As System.EventArgs) Handles mtb2.TextChanged
        If IsNumeric(mtb2.Text) AndAlso CSng(mtb2.Text) > 0 Then
            ' Seconds per km is 3600 divided by km/h. Text that is not numeric, and a speed of 0,
            ' are caught by the test above. For example, 11 km/h gives 327.27 s, shown as "5:27",
            ' and 12 km/h as "5:00".
            lbl2.Text = "km/h = " & FormatSpeedToPace(3600 / CSng(mtb2.Text), 1000) & " min/km"
        Else
            lbl2.Text = "km/h ="
        End If
    End Sub

    ''' <summary>
    ''' Both boxes pass both texts to CalculateTempo, so editing either one recalculates the result
    ''' from the current pair.
    ''' </summary>
    Private Sub mtb3_TextChanged(sender As Object, e As System.EventArgs) Handles mtb3.TextChanged
        CalculateTempo(mtb3.Text, mtb4.Text)
    End Sub

    Private Sub mtb4_TextChanged(sender As Object, e As System.EventArgs) Handles mtb4.TextChanged
        CalculateTempo(mtb3.Text, mtb4.Text)
    End Sub

    ''' <summary>
    ''' This follows the same pattern as mtb3 and mtb4: editing either box recalculates
    ''' CalculateTime from both texts.
    ''' </summary>
    Private Sub mtb5_TextChanged(sender As Object, e As System.EventArgs) Handles mtb5.TextChanged
        CalculateTime(mtb5.Text, mtb6.Text)
    End Sub

    Private Sub mtb6_TextChanged(sender As Object, e As System.EventArgs) Handles mtb6.TextChanged
        CalculateTime(mtb5.Text, mtb6.Text)
    End Sub

    ''' <summary>
    ''' Each key release restarts tmrType, so its Tick comes only after the timer interval passes
    ''' with no further key.
    ''' </summary>
    Private Sub mtbTimeMax_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles mtbTimeMax.KeyUp
        tmrType.Stop()
        tmrType.Start()
    End Sub

    ''' <summary>
    ''' Starting at zero makes every print or preview run begin with the first row of lvwMain, even
    ''' after an earlier run stopped partway through.
    ''' </summary>
    Private Sub pdoc_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles pdoc.BeginPrint
        iRow = 0
    End Sub

    ''' <summary>
    ''' Draws one page of lvwMain as a table. The header row is drawn at the top margin of every
    ''' page, and the rows follow from iRow onward until the bottom margin is passed. The item text
    ''' and subitems 1 to 5 are read, so each item needs at least six entries.
    ''' </summary>
    Private Sub pdoc_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        ' The fonts are created for each page and disposed at the end of the handler.
        Dim fntText As New Font("Courier", 10)
        Dim fntHeader As New Font("Courier", 11, FontStyle.Bold)
        Dim xPos, yPos As Single
        Dim xNumberRight As Single
        Dim xDistanceRight As Single

        xPos = e.PageSettings.Margins.Left
        yPos = e.PageSettings.Margins.Top
        ' xNumberRight is the right edge of the number column, measured from the "Nr" header text,
        ' so row numbers line up on the right under it.
        xNumberRight = xPos + e.Graphics.MeasureString("Nr", fntHeader).Width
        e.Graphics.DrawString(My.Resources.strNumber, fntHeader, Brushes.Black, xPos, yPos)
        ' Columns are placed at fixed offsets from each other in the print graphics' units. The
        ' row loop uses the same offsets so values sit under their headers.
        xPos = xPos + 30
        e.Graphics.DrawString(My.Resources.strDate, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 80
        e.Graphics.DrawString(My.Resources.strName, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 234
        e.Graphics.DrawString(My.Resources.strPlace, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 130
        ' xDistanceRight is the right edge of the distance header. Distance values are placed
        ' relative to it (see the row loop) so their last digits line up.
        xDistanceRight = xPos + e.Graphics.MeasureString(My.Resources.strDistance, fntHeader).Width
        e.Graphics.DrawString(My.Resources.strDistance, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 74
        e.Graphics.DrawString(My.Resources.strTime, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 72
        e.Graphics.DrawString(My.Resources.strPace, fntHeader, Brushes.Black, xPos, yPos)
        ' The first row starts one header-font height below the top margin.
        yPos = e.PageSettings.Margins.Top + fntHeader.Height

        Dim i As Integer

        ' The loop starts at the saved iRow, and iRow is incremented before drawing. So on a page
        ' that resumes at index 40, the first row drawn is numbered 41.
        For i = iRow To (lvwMain.Items.Count - 1)
            iRow += 1

            xPos = e.PageSettings.Margins.Left
            ' This overwrites the margin value just set, so the number ends exactly at xNumberRight.
            xPos = xNumberRight - e.Graphics.MeasureString(iRow.ToString, fntText).Width
            e.Graphics.DrawString(iRow.ToString, fntText, Brushes.Black, xPos, yPos)
            xPos = xNumberRight + 8
            e.Graphics.DrawString((lvwMain.Items.Item(i).Text), fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 80
            e.Graphics.DrawString(lvwMain.Items.Item(i).SubItems(1).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 234
            e.Graphics.DrawString(lvwMain.Items.Item(i).SubItems(2).Text, fntText, Brushes.Black, xPos, yPos)
            ' The distance is right-aligned: its left edge is its own measured width back from
            ' xDistanceRight, plus 4. For example, with xDistanceRight at 600 and a text 30 wide,
            ' drawing starts at 574 and ends at 604.
            xPos = 4 + xDistanceRight - e.Graphics.MeasureString(lvwMain.Items.Item(i).SubItems(3).Text, fntText).Width
            e.Graphics.DrawString(lvwMain.Items.Item(i).SubItems(3).Text, fntText, Brushes.Black, xPos, yPos)
            ' The time column is anchored to xDistanceRight and not to xPos, because xPos was just
            ' moved by the width of the distance text.
            xPos = xDistanceRight + 14
            e.Graphics.DrawString(lvwMain.Items.Item(i).SubItems(4).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 72
            e.Graphics.DrawString(lvwMain.Items.Item(i).SubItems(5).Text, fntText, Brushes.Black, xPos, yPos)
            yPos = yPos + fntText.Height

            ' The row is drawn before this check, so the row that crosses the limit still prints
            ' on this page. The limit is the bottom margin of the page in use, and a new page is
            ' asked for only while rows remain.
            If yPos > e.MarginBounds.Bottom AndAlso iRow < lvwMain.Items.Count Then
                e.HasMorePages = True
                Exit For
            End If
        Next
        fntText.Dispose()
        fntHeader.Dispose()
    End Sub

    ''' <summary>
    ''' This resets iRow for printing lvwReport, in the same way pdoc_BeginPrint does for lvwMain.
    ''' </summary>
    Private Sub pdoc2_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles pdoc2.BeginPrint
        iRow = 0
    End Sub

    ''' <summary>
    ''' Uses the same layout and paging as pdoc_PrintPage, but the rows come from lvwReport instead
    ''' of lvwMain.
    ''' </summary>
    Private Sub pdoc2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc2.PrintPage
        Dim fntText As New Font("Courier", 10)
        Dim fntHeader As New Font("Courier", 11, FontStyle.Bold)
        Dim xPos, yPos As Single
        Dim xNumberRight As Single
        Dim xDistanceRight As Single

        xPos = e.PageSettings.Margins.Left
        yPos = e.PageSettings.Margins.Top
        xNumberRight = xPos + e.Graphics.MeasureString("Nr", fntHeader).Width
        e.Graphics.DrawString(My.Resources.strNumber, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 30
        e.Graphics.DrawString(My.Resources.strDate, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 80
        e.Graphics.DrawString(My.Resources.strName, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 234
        e.Graphics.DrawString(My.Resources.strPlace, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 130
        xDistanceRight = xPos + e.Graphics.MeasureString(My.Resources.strDistance, fntHeader).Width
        e.Graphics.DrawString(My.Resources.strDistance, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 74
        e.Graphics.DrawString(My.Resources.strTime, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 72
        e.Graphics.DrawString(My.Resources.strPace, fntHeader, Brushes.Black, xPos, yPos)
        yPos = e.PageSettings.Margins.Top + fntHeader.Height

        Dim i As Integer

        For i = iRow To (lvwReport.Items.Count - 1)
            iRow += 1

            xPos = e.PageSettings.Margins.Left
            xPos = xNumberRight - e.Graphics.MeasureString(iRow.ToString, fntText).Width
            e.Graphics.DrawString(iRow.ToString, fntText, Brushes.Black, xPos, yPos)
            xPos = xNumberRight + 8
            e.Graphics.DrawString((lvwReport.Items.Item(i).Text), fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 80
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(1).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 234
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(2).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = 4 + xDistanceRight - e.Graphics.MeasureString(lvwReport.Items.Item(i).SubItems(3).Text, fntText).Width
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(3).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xDistanceRight + 14
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(4).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 72
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(5).Text, fntText, Brushes.Black, xPos, yPos)
            yPos = yPos + fntText.Height

            If yPos > e.MarginBounds.Bottom AndAlso iRow < lvwReport.Items.Count Then
                e.HasMorePages = True
                Exit For
            End If
        Next
        fntText.Dispose()
        fntHeader.Dispose()
    End Sub

    Private Sub pdoc3_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles pdoc3.BeginPrint
        iRow = 0
    End Sub

    ''' <summary>
    ''' Uses the same layout and paging as pdoc2_PrintPage, with a seventh column taken from
    ''' lvwReport subitem 6. The row font is 9 point instead of 10.
    ''' </summary>
    Private Sub pdoc3_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc3.PrintPage
        Dim fntText As New Font("Courier", 9)
        Dim fntHeader As New Font("Courier", 11, FontStyle.Bold)
        Dim xPos, yPos As Single
        Dim xNumberRight As Single
        Dim xDistanceRight As Single

        xPos = e.PageSettings.Margins.Left
        yPos = e.PageSettings.Margins.Top
        xNumberRight = xPos + e.Graphics.MeasureString("Nr", fntHeader).Width
        e.Graphics.DrawString(My.Resources.strNumber, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 30
        e.Graphics.DrawString(My.Resources.strDate, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 80
        e.Graphics.DrawString(My.Resources.strName, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 234
        e.Graphics.DrawString(My.Resources.strPlace, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 130
        xDistanceRight = xPos + e.Graphics.MeasureString(My.Resources.strDistance, fntHeader).Width
        e.Graphics.DrawString(My.Resources.strDistance, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 74
        e.Graphics.DrawString(My.Resources.strTime, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 72
        e.Graphics.DrawString(My.Resources.strPace, fntHeader, Brushes.Black, xPos, yPos)
        xPos = xPos + 60
        ' The seventh header is the caption of lvwReport's column 6, not a resource string, so it
        ' follows whatever that column is named.
        e.Graphics.DrawString(lvwReport.Columns(6).Text, fntHeader, Brushes.Black, xPos, yPos)
        yPos = e.PageSettings.Margins.Top + fntHeader.Height

        Dim i As Integer

        For i = iRow To (lvwReport.Items.Count - 1)
            iRow += 1

            xPos = e.PageSettings.Margins.Left
            xPos = xNumberRight - e.Graphics.MeasureString(iRow.ToString, fntText).Width
            e.Graphics.DrawString(iRow.ToString, fntText, Brushes.Black, xPos, yPos)
            xPos = xNumberRight + 8
            e.Graphics.DrawString((lvwReport.Items.Item(i).Text), fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 80
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(1).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 234
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(2).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = 4 + xDistanceRight - e.Graphics.MeasureString(lvwReport.Items.Item(i).SubItems(3).Text, fntText).Width
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(3).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xDistanceRight + 14
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(4).Text, fntText, Brushes.Black, xPos, yPos)
            xPos = xPos + 72
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(5).Text, fntText, Brushes.Black, xPos, yPos)
            ' The extra value is drawn 60 units right of the pace column, the same offset used for
            ' its header.
            xPos = xPos + 60
            e.Graphics.DrawString(lvwReport.Items.Item(i).SubItems(6).Text, fntText, Brushes.Black, xPos, yPos)
            yPos = yPos + fntText.Height

            If yPos > e.MarginBounds.Bottom AndAlso iRow < lvwReport.Items.Count Then
                e.HasMorePages = True
                Exit For
            End If
        Next
        fntText.Dispose()
        fntHeader.Dispose()
    End Sub

    ''' <summary>
    ''' CheckedChanged is raised both for the button being cleared and for the one being checked.
    ''' The Checked test means statistics are fetched only for the button that became checked, and
    ''' all three flags are passed so GetStatistics sees the whole choice.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbAll.CheckedChanged
        If rbAll.Checked Then GetStatistics(sConn, rbAll.Checked, rbTraining.Checked, rbRace.Checked)
    End Sub

    ''' <summary>
    ''' The test reads both gender buttons rather than the sender, so in either handler it passes
    ''' whenever one of the two is checked. The decorations are then reloaded with the current
    ''' hide-virtual choice.
    ''' </summary>
    Private Sub rbFemale_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbFemale.CheckedChanged
        If rbMale.Checked Or rbFemale.Checked Then
            GetDecorations(sConn, lvwDecorations, chkHideVirtual.Checked)
        End If
    End Sub

    Private Sub rbMale_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbMale.CheckedChanged
        If rbMale.Checked Or rbFemale.Checked Then
            GetDecorations(sConn, lvwDecorations, chkHideVirtual.Checked)
        End If
    End Sub

    Private Sub rbRace_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbRace.CheckedChanged
        If rbRace.Checked Then GetStatistics(sConn, rbAll.Checked, rbTraining.Checked, rbRace.Checked)
    End Sub

    Private Sub rbTraining_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbTraining.CheckedChanged
        If rbTraining.Checked Then GetStatistics(sConn, rbAll.Checked, rbTraining.Checked, rbRace.Checked)
    End Sub

    ''' <summary>
    ''' Keeps txtDescription 2 units narrower than the right panel when the container is resized or
    ''' shown. The same rule is applied when the splitter moves, below.
    ''' </summary>
    Private Sub sc_Resize(sender As Object, e As System.EventArgs) Handles sc.Resize, sc.VisibleChanged
        txtDescription.Width = sc.Panel2.Width - 2
    End Sub

    Private Sub sc_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles sc.SplitterMoved
        txtDescription.Width = sc.Panel2.Width - 2
    End Sub

#End Region

End Class
