' Drives the main window's tabs, toolbar and status strip, and runs the small database and pace
' tasks behind them. Every database call gets the connection string in the form-level sConn field,
' which CreateDatabase sets for a new file. Each tab switch in tabMain_Click sets which toolbar
' buttons are enabled and what status strip items 2 and 4 show, and tsMain_ItemClicked later acts
' on the tab that is then selected. Typing in the filter boxes restarts tmrType, so the run list
' is reloaded once when typing pauses. The schema helpers each open and close their own OleDb
' connection per call.
Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Runs on every tab click and resets the Run, Print, Preview and Delete buttons for that tab,
    ''' so a button enabled on one tab never stays enabled on another. Status item 2 holds a row
    ''' count and item 4 a distance total, and most tabs blank whichever of them they do not use.
    ''' </summary>
    Private Sub tabMain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabMain.Click

        Select Case tabMain.SelectedTab.Name
            Case "Running"
                tsMain.Items("Run").Enabled = True
                tsMain.Items("Run").ToolTipText = My.Resources.strAddNewTrainingOrCompetition
                ' Print and Preview need at least one listed run, because printing an empty list
                ' is never offered.
                If lvwMain.Items.Count > 0 Then
                    tsMain.Items("Print").Enabled = True
                    Dim fTotal As Single = 0
                    For Each lvi As ListViewItem In lvwMain.Items
                        ' Cells in column 3 that are not numeric are skipped rather than failing
                        ' the sum. With cells "5000", "10500" and "-", fTotal becomes 15500 and
                        ' the status strip gets 15.5 followed by km.
                        If IsNumeric(lvi.SubItems(3).Text) Then
                            fTotal += CSng(lvi.SubItems(3).Text)
                        End If
                    Next
                    ssMain.Items(4).Text = CStr(fTotal / 1000) & " km"
                Else
                    tsMain.Items("Print").Enabled = False
                End If
                tsMain.Items("Preview").Enabled = tsMain.Items("Print").Enabled
                ' Delete works on one row at a time, so a multi-row selection disables it just
                ' like no selection.
                If lvwMain.SelectedItems.Count = 1 Then
                    tsMain.Items("Delete").Enabled = True
                Else
                    tsMain.Items("Delete").Enabled = False
                End If
                ssMain.Items(2).Text = lvwMain.Items.Count.ToString & " st."

            Case "Chart"
                Dim bChanged As Boolean = False
                ' The year lists are filled from the database only on the first visit, so later
                ' visits keep the years the user chose.
                If cboChartYear.Items.Count = 0 Then
                    EnumYears(sConn, cboChartYear)
                End If
                If cboChartYearPrev.Items.Count = 0 Then
                    EnumYears(sConn, cboChartYearPrev)
                End If
                ' When no year is shown yet, the current year is picked if it is in the list. If
                ' it is missing, nothing is selected and an empty year text is passed to GetChart.
                If cboChartYear.Items.Count > 0 AndAlso cboChartYear.Text = "" Then
                    For i As Integer = 0 To cboChartYear.Items.Count - 1
                        If cboChartYear.Items(i).ToString = Year(Now).ToString Then
                            If cboChartYear.SelectedIndex <> i Then
                                bChanged = True
                            End If
                            cboChartYear.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                tsMain.Items("Run").ToolTipText = ""
                tsMain.Items("Run").Enabled = False
                tsMain.Items("Print").Enabled = True
                tsMain.Items("Preview").Enabled = True
                tsMain.Items("Delete").Enabled = False
                ' bChanged is set only when the step above moved the year box to a new index. In
                ' that case GetChart is not called from this branch.
                If Not bChanged Then
                    GetChart(sConn, cboChart.SelectedIndex, cboRace.SelectedIndex, cboChartYear.Text, cboChartYearPrev.Text)
                End If
                ssMain.Items(2).Text = ""
                ssMain.Items(4).Text = ""

            Case "Statistics"
                tsMain.Items("Run").ToolTipText = ""
                tsMain.Items("Run").Enabled = False
                tsMain.Items("Print").Enabled = False
                tsMain.Items("Preview").Enabled = False
                tsMain.Items("Delete").Enabled = False
                GetStatistics(sConn, rbAll.Checked, rbTraining.Checked, rbRace.Checked)
                ssMain.Items(2).Text = ""
                ssMain.Items(4).Text = ""

            Case "Shoes"
                tsMain.Items("Run").ToolTipText = "Lägg till skor"
                tsMain.Items("Run").Enabled = True
                tsMain.Items("Print").Enabled = False
                tsMain.Items("Preview").Enabled = False
                ListShoes(sConn, lvwShoes, chkShowOnlyActiveShoes.Checked)
                If lvwShoes.Items.Count > 0 Then
                    tsMain.Items("Delete").Enabled = True
                Else
                    tsMain.Items("Delete").Enabled = False
                End If
                ssMain.Items(2).Text = lvwShoes.Items.Count.ToString & " st."
                ssMain.Items(4).Text = ""

            Case "Calculator"
                mtb1.Mask = "00:00"
                mtb2.Mask = "00.0"
                mtb4.Mask = "00:00:00"
                mtb6.Mask = "00:00"
                tsMain.Items("Run").ToolTipText = ""
                tsMain.Items("Run").Enabled = False
                tsMain.Items("Print").Enabled = False
                tsMain.Items("Preview").Enabled = False
                tsMain.Items("Delete").Enabled = False
                ssMain.Items(2).Text = ""
                ssMain.Items(4).Text = ""

            Case "Events"
                tsMain.Items("Run").Enabled = True
                tsMain.Items("Run").ToolTipText = "Lägg till ny tävling i kalendern"
                tsMain.Items("Print").Enabled = False
                tsMain.Items("Preview").Enabled = False
                tsMain.Items("Delete").Enabled = False
                ListEvents(sConn, lvwEvents)
                ssMain.Items(2).Text = CStr(lvwEvents.Items.Count) & " st."

            Case "Aims"
                ' On the first visit the view box is filled with historic, ongoing and future
                ' aims, and the ongoing view at index 1 is selected. Later visits reload the
                ' chosen aim instead.
                If cboAimsSelect.Items.Count = 0 Then
                    cboAimsSelect.Items.Add("Visa historiska träningsmål")
                    cboAimsSelect.Items.Add("Visa pågående träningsmål")
                    cboAimsSelect.Items.Add("Visa framtida träningsmål")
                    cboAimsSelect.SelectedIndex = 1
                ElseIf cboAims.SelectedIndex > 0 Then
                    btnEditAim.Enabled = True
                    ' Index 0 of cboAims does not map to an aim, so the array is read one lower.
                    ' For example, picking entry 3 loads arrAims(2).
                    GetAimInfo(sConn, arrAims(cboAims.SelectedIndex - 1), cboAimsSelect.SelectedIndex)
                End If
                tsMain.Items("Run").ToolTipText = "Lägg till nytt träningsmål"
                tsMain.Items("Run").Enabled = True
                tsMain.Items("Print").Enabled = False
                tsMain.Items("Preview").Enabled = False
                tsMain.Items("Delete").Enabled = False
                ssMain.Items(2).Text = ""

            Case "Decorations"
                tsMain.Items("Run").Enabled = False
                tsMain.Items("Run").ToolTipText = ""
                ' Print and the count depend on lvwReport, while GetDecorations refills
                ' lvwDecorations. The distance item is cleared only when no report row is
                ' selected.
                tsMain.Items("Print").Enabled = lvwReport.Items.Count > 0
                tsMain.Items("Preview").Enabled = False
                tsMain.Items("Delete").Enabled = False
                GetDecorations(sConn, lvwDecorations, chkHideVirtual.Checked)
                ssMain.Items(2).Text = lvwReport.Items.Count.ToString & " st."
                If lvwReport.SelectedItems.Count = 0 Then
                    ssMain.Items(4).Text = ""
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Runs both when tabMain's TabIndex changes and when a different aim is picked in cboAims.
    ''' With a real aim chosen it loads that aim's figures. Otherwise it puts back the bare label
    ''' captions and hides or collapses every progress picture, so no figures from the previous aim
    ''' remain.
    ''' </summary>
    Private Sub tabMain_TabIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabMain.TabIndexChanged, cboAims.SelectedIndexChanged

        If tabMain.SelectedTab.Name = "Aims" Then
            If cboAims.SelectedIndex > 0 Then
                btnEditAim.Enabled = True
                GetAimInfo(sConn, arrAims(cboAims.SelectedIndex - 1), cboAimsSelect.SelectedIndex)
                Exit Sub
            End If
            btnEditAim.Enabled = False
            lblStartDate.Text = "Startdatum:"
            lblEndDate.Text = "Slutdatum:"
            lblAimDistance.Text = "Måldistans (km):"
            lblRunnedDistance.Text = "Avklarad distans (km):"
            lblPacer.Text = "Farthållare (km):"
            lblRemainingDistance.Text = "Återstående (km):"
            lblDifference.Text = "Före eller efter farthållaren (km):"
            lblTimeLeft.Text = "Tid kvar (dagar):"
            lblAverage.Text = "Snittdistans (km/dag):"
            ' Width 0 collapses the bar pictures, and the marker pictures are hidden, leaving an
            ' empty progress track.
            picAim.Width = 0
            picBehind.Visible = False
            picRunner.Visible = False
            picFlag.Visible = False
            picPacer.Width = 0
            picRunnedDistance.Width = 0
        End If

    End Sub

    ''' <summary>
    ''' tmrType debounces the filter boxes. Each keystroke restarts it, and only a pause long enough
    ''' for a tick reloads the list.
    ''' </summary>
    Private Sub tmrType_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrType.Tick

        ' Stopping first makes one pause cause exactly one reload, instead of a reload on every
        ' interval.
        tmrType.Stop()
        If Me.Visible Then
            ' Reloading is skipped while the form is hidden. The list is rebuilt from all current
            ' filter controls, newest first ("DESC").
            ListRuns(sConn, lvwMain, cboListRace.SelectedIndex, cboYear.Text, txtName.Text, txtDistanceMin.Text, txtDistanceMax.Text, cboShoes.SelectedIndex, mtbTimeMax.Text, "DESC", -1, False)
        End If

    End Sub

    ''' <summary>
    ''' Run picks its form by tab name and needs a non-empty sConn. Add and shoe forms open
    ''' modeless, while event and aim forms open as modal dialogs.
    ''' </summary>
    Private Sub tsMain_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tsMain.ItemClicked

        Select Case e.ClickedItem.Name
            Case "Run"
                Select Case tabMain.SelectedTab.Name
                    Case "Running"
                        ' The forms open only when a connection string is set.
                        If Len(sConn) > 0 Then
                            frmAdd.Show()
                        End If
                    Case "Shoes"
                        If Len(sConn) > 0 Then
                            frmAddShoes.Show()
                        End If
                    Case "Events"
                        If Len(sConn) > 0 Then
                            frmNewEvent.ShowDialog()
                        End If
                    Case "Aims"
                        If Len(sConn) > 0 Then
                            frmNewAim.ShowDialog()
                        End If
                End Select

            Case "Print"
                ' Print, Preview and Delete choose the tab by SelectedIndex, while Run chooses it
                ' by tab name. The values 0, 1, 3, 5 and 7 must keep matching the tab order, or
                ' these branches act on the wrong list.
                ' Mono's print dialog and preview leave their own print controller on the document, so
                ' Print and Preview each set the one they need.
                Select Case tabMain.SelectedIndex
                    Case 0
                        If lvwMain.Items.Count > 0 Then
                            SetPrinterSettings(pdoc, False)
                            pdia.Document = pdoc
                            If pdia.ShowDialog() = DialogResult.OK Then
                                pdoc.PrintController = New Printing.StandardPrintController()
                                pdoc.Print()
                            End If
                        End If
                    Case 1
                        ' The chart is always printed in landscape, and Print(True) lets the chart
                        ' control show its own print dialog.
                        chtStats.Printing.PrintDocument.DefaultPageSettings.Landscape = True
                        chtStats.Printing.Print(True)
                    Case 7
                        ' The report list is printed with one of two documents, chosen by its
                        ' column count. Six columns use pdoc2, seven use pdoc3, and any other
                        ' count prints nothing.
                        Select Case lvwReport.Columns.Count
                            Case 6
                                If lvwReport.Items.Count > 0 Then
                                    SetPrinterSettings(pdoc2, False)
                                    pdia.Document = pdoc2
                                    If pdia.ShowDialog() = DialogResult.OK Then
                                        pdoc2.PrintController = New Printing.StandardPrintController()
                                        pdoc2.Print()
                                    End If
                                End If
                            Case 7
                                If lvwReport.Items.Count > 0 Then
                                    SetPrinterSettings(pdoc3, True)
                                    pdia.Document = pdoc3
                                    If pdia.ShowDialog() = DialogResult.OK Then
                                        pdoc3.PrintController = New Printing.StandardPrintController()
                                        pdoc3.Print()
                                    End If
                                End If
                        End Select
                End Select

            Case "Preview"
                Select Case tabMain.SelectedIndex
                    Case 0
                        If lvwMain.Items.Count > 0 Then
                            SetPrinterSettings(pdoc, False)
                            ppd.Document = pdoc
                            pdoc.PrintController = New Printing.PreviewPrintController()
                            ppd.ShowDialog()
                        End If
                    Case 1
                        chtStats.Printing.PrintDocument.DefaultPageSettings.Landscape = True
                        ' The chart preview uses the chart's own PrintDocument, so no print
                        ' controller is set on it here.
                        ppd.Document = chtStats.Printing.PrintDocument
                        ppd.ShowDialog()
                    Case 7
                        If lvwReport.Items.Count > 0 Then
                            Select Case lvwReport.Columns.Count
                                Case 6
                                    SetPrinterSettings(pdoc2, False)
                                    ppd.Document = pdoc2
                                    pdoc2.PrintController = New Printing.PreviewPrintController()
                                    ppd.ShowDialog()
                                Case 7
                                    SetPrinterSettings(pdoc3, True)
                                    ppd.Document = pdoc3
                                    pdoc3.PrintController = New Printing.PreviewPrintController()
                                    ppd.ShowDialog()
                            End Select
                        End If
                End Select

            Case "Delete"
                Select Case tabMain.SelectedIndex
                    Case 0
                        If lvwMain.SelectedItems.Count = 1 Then
                            If MsgBox(My.Resources.strDeletePrompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.strDelete) = MsgBoxResult.Yes Then
                                ' The row's Tag holds the key passed to DeleteRun. The row is
                                ' removed from the list only after the user confirms.
                                DeleteRun(sConn, CStr(lvwMain.SelectedItems(0).Tag))
                                lvwMain.SelectedItems(0).Remove()
                            End If
                        End If
                    Case 3
                        If lvwShoes.SelectedItems.Count = 1 Then
                            ' A shoe can be deleted only when its column 1 cell is empty.
                            ' Otherwise the strNoDelete message is shown and nothing is deleted.
                            If Len(lvwShoes.SelectedItems(0).SubItems(1).Text) = 0 Then
                                If MsgBox(My.Resources.strDeletePrompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.strDelete) = MsgBoxResult.Yes Then
                                    DeleteShoes(sConn, CStr(lvwShoes.SelectedItems(0).Tag))
                                    lvwShoes.SelectedItems(0).Remove()
                                End If
                            Else
                                MsgBox(My.Resources.strNoDelete, MsgBoxStyle.Information)
                            End If
                        End If
                    Case 5
                        If lvwEvents.SelectedItems.Count = 1 Then
                            If MsgBox(My.Resources.strDeletePrompt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.strDelete) = MsgBoxResult.Yes Then
                                ' The row is removed and the count refreshed only when DeleteEvent
                                ' returns 1, so on any other result the list still shows the
                                ' event.
                                If DeleteEvent(sConn, CStr(lvwEvents.SelectedItems(0).Tag)) = 1 Then
                                    lvwEvents.SelectedItems(0).Remove()
                                    ssMain.Items(2).Text = CStr(lvwEvents.Items.Count) & " st."
                                End If
                            End If
                        End If
                End Select

            Case "Exit"
                MyBase.Dispose()
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Starts a new run from the selected row. The form is shown first and then prefilled from
    ''' column 1 (route), column 3 (distance) and column 2 (location).
    ''' </summary>
    Private Sub tsmiCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiCopy.Click

        If lvwMain.SelectedItems.Count = 1 Then
            frmAdd.Show()
            frmAdd.cboRoute.Text = lvwMain.SelectedItems(0).SubItems(1).Text
            frmAdd.txtDistance.Text = lvwMain.SelectedItems(0).SubItems(3).Text
            frmAdd.cboLocation.Text = lvwMain.SelectedItems(0).SubItems(2).Text
        End If

    End Sub

    ''' <summary>
    ''' Each filter box restarts the debounce timer, so tmrType_Tick reloads the list once typing
    ''' stops.
    ''' </summary>
    Private Sub txtDistanceMax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDistanceMax.TextChanged
        tmrType.Stop()
        tmrType.Start()
    End Sub

    Private Sub txtDistanceMin_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDistanceMin.TextChanged
        tmrType.Stop()
        tmrType.Start()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged
        tmrType.Stop()
        tmrType.Start()
    End Sub

    ''' <summary>
    ''' Adds one named column to an existing table, with the column type chosen by the table and
    ''' column name. Table and column names are joined straight into the ALTER TABLE text.
    ''' </summary>
    Private Sub AddColumn(ByVal strConn As String, ByVal strTable As String, ByVal strColumn As String)
        Dim cnAdd As New OleDb.OleDbConnection
        Dim cmdAdd As OleDb.OleDbCommand

        ' Open DB with ADO
        cnAdd.ConnectionString = strConn
        cnAdd.Open()

        ' If the connection does not open, the method returns without changing the schema.
        If Not cnAdd.State = ConnectionState.Open Then
            ' Database could not be opened
            cnAdd.Dispose()
            Exit Sub
        End If

        ' Alter table
        cmdAdd = New OleDb.OleDbCommand

        cmdAdd.Connection = cnAdd

        Select Case strTable
            Case "Running"
                Select Case strColumn
                    Case "Shoes" : cmdAdd.CommandText = "ALTER TABLE " & strTable & " ADD COLUMN " & strColumn & " int"
                    Case "VirtualRace" : cmdAdd.CommandText = "ALTER TABLE " & strTable & " ADD COLUMN " & strColumn & " bit"
                    Case "HiddenComment" : cmdAdd.CommandText = "ALTER TABLE " & strTable & " ADD COLUMN " & strColumn & " ntext WITH COMPRESSION"
                    ' On Running, any name other than the three listed becomes a compressed
                    ' TEXT(255) column.
                    Case Else : cmdAdd.CommandText = "ALTER TABLE " & strTable & " ADD COLUMN " & strColumn & " TEXT(255) WITH COMPRESSION"
                End Select
            ' Shoes has only the Comment case. For any other table, or any other Shoes column,
            ' CommandText stays unset, and the error from executing it is shown in the message box
            ' below.
            Case "Shoes"
                Select Case strColumn
                    Case "Comment" : cmdAdd.CommandText = "ALTER TABLE " & strTable & " ADD COLUMN " & strColumn & " TEXT(255) WITH COMPRESSION"
                End Select
        End Select


        ' Any failure, such as the column already existing, is reported to the user rather than
        ' thrown, and the cleanup below still runs.
        Try
            cmdAdd.ExecuteNonQuery()
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, "AddColumn")
        End Try

        cmdAdd.Dispose()
        cnAdd.Close()

        cnAdd.Dispose()

    End Sub

    ''' <summary>
    ''' Computes pace in minutes per unit of distance from an 'hh:mm:ss' time and writes it as m:ss.
    ''' It does nothing when the distance is not numeric.
    ''' </summary>
    Private Sub CalculateTempo(ByVal sDistance As String, ByVal sTime As String)

        ' Time input should be 'hh:mm:ss'
        Dim iH As Integer
        Dim iM As Integer
        Dim iSec As Integer

        If IsNumeric(sDistance) Then

            ' Fixed positions are read: hours from chars 1–2, minutes from 4–5 and seconds from 7
            ' to the end. A part that is not numeric stays 0.
            If IsNumeric(Strings.Left(sTime, 2)) Then iH = CInt(Strings.Left(sTime, 2))
            If IsNumeric(Mid(sTime, 4, 2)) Then iM = CInt(Mid(sTime, 4, 2))
            If IsNumeric(Mid(sTime, 7)) Then iSec = CInt(Mid(sTime, 7))

            Dim fTempo As Single
            ' Total minutes are divided by the distance. For example, "00:25:30" over 5 gives 25.5
            ' / 5 = 5.1 minutes, which prints as "5:06".
            fTempo = ((iH * 60) + iM + iSec / 60) / CSng(sDistance)

            ' Rounded to whole seconds first, so 4.9967 (4:59.8) is shown as "5:00" and not "4:60".
            fTempo = Math.Round(fTempo * 60) / 60
            lblTempoResult.Text = CStr(Int(fTempo)) & ":" & Format(60 * (fTempo - Int(fTempo)), "00")

        End If

    End Sub

    ''' <summary>
    ''' Computes finish time as distance multiplied by pace in seconds and writes it as a TimeSpan
    ''' string. The pace may be "m:ss" or whole minutes.
    ''' </summary>
    Private Sub CalculateTime(ByVal strDistance As String, ByVal strPace As String)

        Dim intColon As Integer
        Dim strMin As String = ""
        Dim strSec As String = ""

        ' Create minutes and seconds
        intColon = InStr(strPace, ":")
        If intColon > 0 Then
            ' Colon found
            strMin = Strings.Left(strPace, intColon - 1)
            strSec = Mid(strPace, intColon + 1)
            If IsNumeric(strMin) And IsNumeric(strSec) Then
                strSec = CStr(CDbl(strSec) + CDbl(strMin) * 60)
            End If
        ElseIf IsNumeric(strPace) Then
            ' No colon found
            strSec = CStr(CInt(strPace) * 60)
        End If

        ' The dot is swapped for a comma before both the check and the product, so a culture that
        ' uses a comma as decimal separator reads "10.5" as ten and a half. With 330 s pace that
        ' gives 3465 seconds, shown as 00:57:45.
        If IsNumeric(strDistance.Replace(".", ",")) And IsNumeric(strSec) Then
            lblTimeResult.Text = TimeSpan.FromSeconds(strDistance.Replace(".", ",") * strSec).ToString
        End If

    End Sub

    ''' <summary>
    ''' Sets the Active flag of one shoe row by its ID, using its own connection.
    ''' </summary>
    Private Sub ChangeShoeStatus(ByVal sConn As String, ByVal sID As String, ByVal bolActive As Boolean)

        ' Connection to DB
        Dim cn As New OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        ' Activates the Connectionstring to JoggarDB
        cn.ConnectionString = sConn
        ' Opens connection
        cn.Open()

        ' Makes sure that connection is valid
        If Not cn.State = ConnectionState.Open Then
            ' Connection to DB not open
            cn.Dispose()
            Exit Sub
        End If

        ' Writes item to Shoes table in JoggarDB
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        ' OleDb binds ? placeholders by position, not by name, so the parameters must be added in
        ' this order: Active first, then ID.
        cmd.CommandText = "UPDATE Shoes SET Active = ? WHERE ID = ?"
        cmd.Parameters.AddWithValue("@Active", bolActive)
        cmd.Parameters.AddWithValue("@ID", sID)
        Try
            cmd.ExecuteNonQuery()
        Catch e As OleDb.OleDbException
            MessageBox.Show(e.Message, "ChangeShoeStatus")
        End Try

        cmd.Dispose()
        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Blanks every statistics value label, while the caption labels are left untouched.
    ''' </summary>
    Private Sub ClearStatistics()

        lblFastest5kmValue.Text = ""
        lblFastest10kmValue.Text = ""
        lblFastestHalfMarathonValue.Text = ""
        lblFastestMarathonValue.Text = ""
        lblFastestRunValue.Text = ""
        lblLongestRunValue.Text = ""
        lblTotalDistanceValue.Text = ""
        lblTotalRunsValue.Text = ""

    End Sub

    ''' <summary>
    ''' Reads a single-row result from the table only to get its column list, then checks that list
    ''' for the name. If the connection does not open, it returns False.
    ''' </summary>
    Private Function ColumnExist(ByVal strConn As String, ByVal sTable As String, ByVal sColumn As String) As Boolean

        ' Check if column exist in DB table, return TRUE or FALSE

        Dim bExist As Boolean = False
        Dim cnColumn As OleDb.OleDbConnection
        cnColumn = New OleDb.OleDbConnection(strConn)
        cnColumn.Open()

        If Not cnColumn.State = ConnectionState.Open Then
            cnColumn.Dispose()
            Exit Function
        End If

        Dim tbl As New DataTable

        ' The table name is joined into the SQL text. TOP 1 keeps the read small, since only the
        ' columns are needed.
        Dim sqlAdapter As New OleDb.OleDbDataAdapter("SELECT TOP 1 * FROM " & sTable, cnColumn)
        sqlAdapter.Fill(tbl)

        If tbl.Columns.IndexOf(sColumn) = -1 Then
            bExist = False
        Else
            bExist = True
        End If

        sqlAdapter.Dispose()
        tbl.Dispose()

        cnColumn.Close()
        cnColumn.Dispose()

        Return bExist

    End Function

    ''' <summary>
    ''' Creates an empty Jet database file in the format given by iVersion, then creates each
    ''' application table that is not already in it.
    ''' </summary>
    Private Sub CreateDatabase(ByVal sDB As String, ByVal iVersion As Integer)

        ' Create new accessDB
        ' http://www.developer.com/net/vb/article.php/11087_3616761_4/Create-an-Access-Database-on-the-Fly.htm

        Try

            Dim oMDB As New ADOX.Catalog

            ' The Engine Type value is passed unchanged to the Jet provider, which uses it to
            ' choose the file format.
            oMDB.Create("Provider= Microsoft.Jet.OLEDB.4.0;" & _
                        "Data source=" & sDB & ";" & _
                        "Jet OLEDB:Engine Type=" & iVersion)
            ' sConn is set before the tables are made because TableExists and CreateTable use it.
            ' It also makes the new file the current database for later calls.
            sConn = "Provider= Microsoft.Jet.OLEDB.4.0;Data source=" & sDB & ";"

            ' Create tables
            Dim sTables() As String = New String() {"Running", "Routes", "Shoes", "Calendar", "Aims", "WebService", "Settings"}

            ' The seven tables are created in array order, and any table that already exists is
            ' skipped.
            For Each sTable As String In sTables
                If TableExists(sConn, sTable) = False Then
                    CreateTable(sConn, sTable)
                End If

            Next

        Catch ex As Exception
            ' An error at any step is only shown to the user. If the file was already created by
            ' then, sConn still points at it.
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Exclamation, "CreateDatabase")
        End Try

    End Sub

End Class
