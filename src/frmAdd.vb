''' <summary>
''' Enters one training session or competition and saves it as a row in the Running table over OLE
''' DB, using the connection string held on frmMain. Load fills the combos from the database and
''' from the saved type setting. SwitchView then shows the fields for type 0 or type 1 and reloads
''' cboRoute, and ResizeCommon restacks the lower controls after each layout change. OK stays
''' disabled until the distance is numeric. Pressing it checks for a near duplicate and for the
''' country, builds the time in seconds and the date text, and inserts through AddRun; on success it
''' refreshes frmMain's year, run and shoe lists and closes.
''' </summary>
Public Class frmAdd
    Private Sub btnCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountry.Click
        ' OK refuses to save a country that CountryExists rejects, and its message sends the user
        ' to this picker.
        frmCountry.ShowDialog(Me)
    End Sub

    Private Sub btnGarminConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGarminConnect.Click
        ' With an empty user name setting, the activity list is not opened and the user is told
        ' where to set the name instead.
        If Len(My.Settings.GarminConnectUsername) = 0 Then
            MsgBox("Du måste fylla i ditt Garmin Connect användarnamn under Verktyg - Inställningar", MsgBoxStyle.Information)
        Else
            frmActivities.ShowDialog()
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim objOpenFileDialog As New OpenFileDialog
        objOpenFileDialog.Filter = "TCX-fil (*.tcx)|*.tcx"
        ' The dialog result is not checked. A cancelled dialog leaves FileName empty, and the
        ' length test below treats that as nothing to import.
        objOpenFileDialog.ShowDialog()

        If Len(objOpenFileDialog.FileName) > 0 Then
            ' ReadXML writes straight into the distance box, the three time combos and the date
            ' picker. Setting the distance text also runs CheckFields, so OK becomes enabled when
            ' the imported distance is numeric.
            ReadXML(objOpenFileDialog.FileName, Me.txtDistance, Me.cboHours, Me.cboMinutes, Me.cboSeconds, Me.dtp)
        End If

        objOpenFileDialog.Dispose()
    End Sub

    Private Sub cboRoute_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoute.SelectedIndexChanged
        ' SelectedValue can be Nothing while the list is being reloaded. Otherwise whatever value
        ' the selected item carries is copied in as the distance.
        If Not IsNothing(cboRoute.SelectedValue) Then
            Me.txtDistance.Text = cboRoute.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' Switching type swaps the visible fields and reloads cboRoute, so the old distance no
        ' longer applies and is cleared. The saved choice makes the next opening of the form start
        ' in the same type.
        Call SwitchView(Me.cboType.SelectedIndex)
        Me.txtDistance.Text = ""
        My.Settings.Type = cboType.SelectedIndex
        My.Settings.Save()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strDuplicateText As String = ""
        ' HasDuplicates looks for a saved run on the same day within 10 m of this distance.
        ' Answering Yes saves anyway; answering No leaves the form open with its input.
        If Me.HasDuplicates(frmMain.sConn, Me.dtp.Value, Me.txtDistance.Text, strDuplicateText) Then
            If MsgBox(strDuplicateText, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' An empty country is allowed and is stored as NULL; only non-empty text has to exist.
        If Len(Me.cboCountries.Text) > 0 Then
            If Not CountryExists(Me.cboCountries.Text) Then
                MsgBox(Me.cboCountries.Text & " finns inte. Klicka på knappen 'Välj land...' för att hitta landet.", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        ' Time is summed in seconds, and any non-numeric part counts as 0. For 1 h 2 min 3 s the
        ' sum is 3 + 2*60 + 1*3600 = 3723.
        Dim intTime, intShoes As Integer

        If IsNumeric(Me.cboSeconds.Text) Then
            intTime = CInt(Me.cboSeconds.Text)
        End If

        If IsNumeric(Me.cboMinutes.Text) Then
            intTime = intTime + (CInt(Me.cboMinutes.Text) * 60)
        End If

        If IsNumeric(Me.cboHours.Text) Then
            intTime = intTime + (CInt(Me.cboHours.Text) * 60 * 60)
        End If

        ' The date is built as year-month-day with no zero padding, so a single-digit month or day
        ' gives a one-digit segment. AddRun places this text between # marks in the SQL, and the
        ' year check below reads it back with CDate.
        Dim strDate As String = Me.dtp.Value.Year.ToString & "-" & Me.dtp.Value.Month.ToString & "-" & Me.dtp.Value.Day.ToString

        ' The shoe value is taken from the array slot whose index equals the combo's
        ' SelectedIndex, so the array must stay in the same order as the cboShoes items. With no
        ' shoe selected, intShoes stays 0.
        If Not IsNothing(arrShoes) Then
            For intCount As Integer = LBound(arrShoes) To UBound(arrShoes)
                If intCount = Me.cboShoes.SelectedIndex Then
                    intShoes = arrShoes(intCount)
                    Exit For
                End If
            Next
        End If

        ' A failed insert keeps the form open with what was entered.
        If Not AddRun(frmMain.sConn, Me.cboRoute.Text, Me.cboLocation.Text, CShort(Me.cboType.SelectedIndex), intTime, strDate, Me.txtDistance.Text, Me.cboCountries.Text, Me.cboDivision.Text, Me.txtDivisionPosition.Text, Me.txtOverallPosition.Text, Me.txtComment.Text, Me.txtHiddenComment.Text, Me.txtImagePath.Text, Me.txtThumbnailPath.Text, Me.txtUrl.Text, intShoes, Me.cboOrganizer.Text, Me.chkVirtual.Checked) Then Exit Sub

        ' If the saved year is not yet in frmMain's year filter, the year list is rebuilt from the
        ' database so the new year appears.
        If Not YearExistsInCombobox(Year(CDate(strDate)).ToString, frmMain.cboYear) Then
            frmMain.EnumYears(frmMain.sConn, frmMain.cboYear)
        End If

        ' frmMain's run list is redrawn with its current filters, and its shoe list is redrawn
        ' too, so the new run shows without reopening anything.
        frmMain.ListRuns(frmMain.sConn, frmMain.lvwMain, frmMain.cboListRace.SelectedIndex, frmMain.cboYear.Text, frmMain.txtName.Text, frmMain.txtDistanceMin.Text, frmMain.txtDistanceMax.Text, frmMain.cboShoes.SelectedIndex, frmMain.mtbTimeMax.Text, "DESC", -1, False)
        frmMain.ListShoes(frmMain.sConn, frmMain.lvwShoes, frmMain.chkShowOnlyActiveShoes.Checked)

        ' strActivityID is filled by whoever opens this form. When it is set, the source activity
        ' is marked with status 1, but only after the insert has succeeded.
        If Len(Me.strActivityID) > 0 Then
            SetActivityStatus(frmMain.sConn, Me.strActivityID, 1)
        End If

        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub cmdRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoute.Click
        frmRoute.ShowDialog()
    End Sub

    Private Sub frmAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intCount As Short, intType As Integer
        Me.Text = My.Resources.strAddNewTrainingOrCompetition
        ' The saved type becomes cboType's SelectedIndex below, so it must be a valid index into
        ' the two items added there.
        intType = My.Settings.Type

        Dim toolTip1 As New ToolTip()

        'Hämta senaste aktiviteter från Garmin Connect-knappen
        toolTip1.SetToolTip(Me.btnGarminConnect, "Hämta senaste aktiviteterna från Garmin Connect")

        'Importera från TCX-fil-knappen
        Dim toolTip2 As New ToolTip()
        toolTip2.SetToolTip(Me.btnImport, "Importera pass från TCX-fil")

        'Typ
        'Träning 0|Tävling 1
        Me.cboType.Items.Add(My.Resources.strTraining)
        Me.cboType.Items.Add(My.Resources.strCompetition)
        ' Setting SelectedIndex here raises cboType_SelectedIndexChanged, which already runs
        ' SwitchView, clears the distance and saves the setting. Load then calls SwitchView once
        ' more.
        Me.cboType.SelectedIndex = intType
        Me.lblType.Text = My.Resources.strType

        Me.lblDate.Text = My.Resources.strDate
        Me.lblRoute.Text = My.Resources.String17
        Me.lblDistance.Text = My.Resources.strDistance & " (m)"
        Me.lblTime.Text = My.Resources.strTime & " (hh:mm:ss)"
        Me.lblLocation.Text = My.Resources.strPlace
        Me.lblComment.Text = My.Resources.strComment
        Me.lblCountry.Text = My.Resources.strCountry
        Me.lblDivision.Text = My.Resources.String28
        Me.lblDivisionPosition.Text = My.Resources.String29
        Me.lblOverallPosition.Text = My.Resources.String30

        Call SwitchView(intType)

        Me.txtDistance.Text = ""
        ' The hour items run 0 to 23 and the minute and second items 0 to 59. OK reads each
        ' combo's Text rather than its selected item, parsing it with IsNumeric.
        For intCount = 0 To 23
            Me.cboHours.Items.Add(intCount)
        Next intCount

        For intCount = 0 To 59
            Me.cboMinutes.Items.Add(intCount)
            Me.cboSeconds.Items.Add(intCount)
        Next intCount

        Call EnumLocations(frmMain.sConn, Me.cboLocation)
        Call EnumCountries(frmMain.sConn, Me.cboCountries)
        Call EnumDivision(frmMain.sConn, Me.cboDivision)
        Call EnumShoes(frmMain.sConn, Me.cboShoes, True)

        Me.cmdOK.Image = My.Resources.Check16.ToBitmap
        ' OK starts disabled, and CheckFields enables it once the distance text is numeric.
        Me.cmdOK.Enabled = False

        Me.cmdCancel.Image = My.Resources.Cancel16.ToBitmap

        ' Uses the same height formula as ResizeCommon: the comment box gets whatever height is
        ' left after the fixed-height fields below it and a margin of 84.
        Me.txtComment.Height = Me.Height - Me.txtComment.Top - Me.txtHiddenComment.Height - Me.txtImagePath.Height - Me.txtThumbnailPath.Height - Me.txtUrl.Height - Me.cboShoes.Height - Me.cmdOK.Height - 84

        Me.btnGarminConnect.Visible = False
    End Sub

    Private Sub frmAdd_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The form is held at least 646 high and 498 wide by pushing the size back up whenever it
        ' is smaller.
        If Me.Height < 646 Then Me.Height = 646
        If Me.Width < 498 Then Me.Width = 498

        ' The comment box starts 8 below the last visible row, as SwitchView also sets it. That
        ' row is cboCountries for type 0 and cboOrganizer for type 1.
        Select Case Me.cboType.SelectedIndex
            Case 0
                Me.txtComment.Top = Me.cboCountries.Top + Me.cboCountries.Height + 8
            Case 1
                Me.txtComment.Top = Me.cboOrganizer.Top + Me.cboOrganizer.Height + 8
        End Select

        Call ResizeCommon()
    End Sub

    Private Sub txtDistance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDistance.TextChanged
        ' Every change to the distance, whether typed, imported or copied from a route,
        ' re-evaluates whether OK is enabled.
        Call CheckFields()
    End Sub

    Private Function AddRun(ByVal strConn As String, ByVal strName As String, ByVal strLocation As String, ByVal intRace As Int16, ByVal intTime As Integer, ByVal strDate As String, ByVal strDistance As String, ByVal strCountry As String, ByVal strDivision As String, ByVal strDivisionPosition As String, ByVal strOverallPosition As String, ByVal strComment As String, ByVal strHiddenComment As String, ByVal strImagePath As String, ByVal strThumbnailPath As String, ByVal strUrl As String, ByVal intShoes As Integer, ByVal strOrganizer As String, ByVal bolVirtualRace As Boolean) As Boolean
        ' Without a connection string the function returns the default False, so cmdOK_Click
        ' leaves the form open.
        If Len(strConn) = 0 Then Exit Function

        Dim objOleDbConn As New OleDb.OleDbConnection
        Dim objOleDbCmd As OleDb.OleDbCommand

        ' Distance, time, race, shoes, the virtual flag and the date are spliced into the SQL
        ' text, while the text fields go in as ? parameters. A decimal comma becomes a point, so
        ' 5,5 becomes 5.5, and an empty distance becomes NULL.
        Dim sqlDistance As String = IIf(Len(strDistance) = 0, "NULL", Replace(strDistance, ",", "."))
        ' Len of an Integer is its size, so only a total of 0 seconds is stored as NULL. The same
        ' applies to sqlShoes, which stores 0 when no shoe is chosen.
        Dim sqlTime As String = IIf(Len(intTime) = 0 Or intTime = 0, "NULL", intTime)
        Dim sqlShoes As String = IIf(Len(intShoes) = 0, "NULL", intShoes.ToString)

        ' OLE DB binds ? markers by position, so the order of the array in the loop below must
        ' follow the order of the ? markers in this statement. Both have twelve entries. The
        ' Boolean is concatenated as its text.
        Dim strSQL As String = "INSERT INTO Running([Name], Location, Distance, [Time], [Date], Division, DivisionPosition, OverallPosition, Country, Comment, HiddenComment, ImagePath, ThumbnailPath, Url, Race, Shoes, Organizer, VirtualRace) " & _
        "VALUES(?, ?, " & sqlDistance & ", " & _
        sqlTime & ", #" & strDate & "#, " & _
        "?, ?, " & _
        "?, ?, " & _
        "?, ?, ?, ?, ?, " & intRace & ", " & sqlShoes & ", ?, " & bolVirtualRace & ")"

        objOleDbConn.ConnectionString = strConn
        objOleDbConn.Open()

        If objOleDbConn.State = ConnectionState.Open Then
            objOleDbCmd = New OleDb.OleDbCommand
            objOleDbCmd.Connection = objOleDbConn
            objOleDbCmd.CommandText = strSQL

            ' Each empty string is stored as DBNull rather than as empty text.
            For Each strValue As String In New String() {strName, strLocation, strDivision, strDivisionPosition, strOverallPosition, strCountry, strComment, strHiddenComment, strImagePath, strThumbnailPath, strUrl, strOrganizer}
                objOleDbCmd.Parameters.AddWithValue("?", IIf(Len(strValue) = 0, DBNull.Value, strValue))
            Next

            ' Only an OleDbException is caught and shown. AddRun then stays False, and the caller
            ' keeps the form open.
            Try
                objOleDbCmd.ExecuteNonQuery()
                AddRun = True
            Catch ex As OleDb.OleDbException
                MessageBox.Show(ex.Message, "AddRun")
            End Try

            objOleDbCmd.Dispose()
            objOleDbConn.Close()
        End If
        objOleDbConn.Dispose()
    End Function

    Private Sub CheckFields()
        ' OK depends only on the distance being numeric; every other field is optional at this
        ' point.
        If IsNumeric(Me.txtDistance.Text) Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub

    Private Function HasDuplicates(ByVal strConn As String, ByVal dtActivity As Date, ByVal strDistance As String, ByRef strDuplicateText As String) As Boolean
        HasDuplicates = False

        If Len(strConn) = 0 Then Exit Function

        Dim objOleDbConn As New OleDb.OleDbConnection
        Dim objOleDbCmd As OleDb.OleDbCommand
        Dim objOleDbDataReader As OleDb.OleDbDataReader

        objOleDbConn.ConnectionString = strConn
        objOleDbConn.Open()

        If objOleDbConn.State = ConnectionState.Open Then
            objOleDbCmd = New OleDb.OleDbCommand
            objOleDbCmd.Connection = objOleDbConn

            ' A duplicate is any row on the same day whose distance lies within 10 m either way,
            ' so 5000 gives the range 4990 to 5010. CInt rounds the distance to a whole number
            ' first.
            objOleDbCmd.CommandText = "SELECT * FROM Running WHERE [Date] = #" & dtActivity.ToString("yyyy-MM-dd") & "# AND Distance BETWEEN " & CInt(strDistance) - 10 & " AND " & CInt(strDistance) + 10

            Try
                objOleDbDataReader = objOleDbCmd.ExecuteReader()

                If Not objOleDbDataReader.IsClosed Then
                    If objOleDbDataReader.HasRows Then
                        ' Only the first matching row is read and described in the message, even
                        ' when several rows match.
                        objOleDbDataReader.Read()
                        HasDuplicates = True
                        strDuplicateText = "Det finns aktiviteter med samma datum och liknande distans." & vbNewLine & vbNewLine
                        ' The date and distance lines are added only when both fields hold values.
                        If Not IsDBNull(objOleDbDataReader("Date")) AndAlso Not IsDBNull(objOleDbDataReader("Distance")) Then
                            strDuplicateText += "Datum: " & objOleDbDataReader("Date") & vbNewLine & "Distans: " & objOleDbDataReader("Distance") & " m." & vbNewLine & vbNewLine
                        End If
                        strDuplicateText += "Vill du spara ändå?"
                    End If
                    objOleDbDataReader.Close()
                End If
            Catch ex As Exception
                ' Errors are shown here rather than passed up to cmdOK_Click.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "HasDuplicates")
            End Try

            objOleDbCmd.Dispose()
            objOleDbConn.Close()
        End If

        objOleDbConn.Dispose()
    End Function

    Private Sub ResizeCommon()
        ' Lays out the lower block from wherever txtComment starts, so callers set txtComment.Top
        ' first. The comment box takes the spare height. Each following field then sits 6 below
        ' the previous one, with its label 3 lower, and OK and Cancel share the last row.
        Me.txtComment.Height = Me.Height - Me.txtComment.Top - Me.txtHiddenComment.Height - Me.txtImagePath.Height - Me.txtThumbnailPath.Height - Me.txtUrl.Height - Me.cboShoes.Height - Me.cmdOK.Height - 84

        Me.txtHiddenComment.Top = Me.txtComment.Top + Me.txtComment.Height + 6
        Me.lblHiddenComment.Top = Me.txtHiddenComment.Top + 3

        Me.txtImagePath.Top = Me.txtHiddenComment.Top + Me.txtHiddenComment.Height + 6
        Me.lblImagePath.Top = Me.txtImagePath.Top + 3

        Me.txtThumbnailPath.Top = Me.txtImagePath.Top + Me.txtImagePath.Height + 6
        Me.lblThumbnailPath.Top = Me.txtThumbnailPath.Top + 3

        Me.txtUrl.Top = Me.txtThumbnailPath.Top + Me.txtThumbnailPath.Height + 6
        Me.lblUrl.Top = Me.txtUrl.Top + 3

        Me.cboShoes.Top = Me.txtUrl.Top + Me.txtUrl.Height + 6
        Me.lblShoes.Top = Me.cboShoes.Top + 3

        Me.cmdOK.Top = Me.cboShoes.Top + Me.cboShoes.Height + 6
        Me.cmdCancel.Top = Me.cmdOK.Top
    End Sub

    Private Sub SwitchView(ByVal i As Integer)
        ' Type 0 shows the route button and fills cboRoute through EnumRoutes. Type 1 shows the
        ' competition fields and the virtual checkbox, and fills cboRoute through EnumNames and
        ' cboOrganizer through EnumOrganizers. Any other value changes only the final relayout.
        Select Case i
            Case 0
                Me.chkVirtual.Visible = False
                Me.cmdRoute.Visible = True
                Me.cmdRoute.Text = My.Resources.strNewRoute & "..."
                Me.lblRoute.Text = My.Resources.String17
                Me.lblDivision.Visible = False
                Me.cboDivision.Visible = False
                Me.lblDivisionPosition.Visible = False
                Me.txtDivisionPosition.Visible = False
                Me.lblOverallPosition.Visible = False
                Me.txtOverallPosition.Visible = False
                Me.lblOrganizer.Visible = False
                Me.cboOrganizer.Visible = False
                Me.txtComment.Top = Me.cboCountries.Top + Me.cboCountries.Height + 8
                Me.lblComment.Top = Me.txtComment.Top + 2

                Call EnumRoutes(frmMain.sConn, Me.cboRoute)
            Case 1
                Me.chkVirtual.Visible = True
                Me.cmdRoute.Visible = False
                Me.lblRoute.Text = My.Resources.strSelectCompetition
                Me.lblDivision.Visible = True
                Me.cboDivision.Visible = True
                Me.lblDivisionPosition.Visible = True
                Me.txtDivisionPosition.Visible = True
                Me.lblOverallPosition.Visible = True
                Me.txtOverallPosition.Visible = True
                Me.lblOrganizer.Visible = True
                Me.cboOrganizer.Visible = True
                Me.txtComment.Top = Me.cboOrganizer.Top + Me.cboOrganizer.Height + 8
                Me.lblComment.Top = Me.txtComment.Top + 2

                Call EnumNames(frmMain.sConn, Me.cboRoute)
                Call EnumOrganizers(frmMain.sConn, Me.cboOrganizer)
        End Select

        Call ResizeCommon()
    End Sub

    Private Function YearExistsInCombobox(ByVal strYear As String, ByRef cbo As System.Windows.Forms.ComboBox) As Boolean
        ' FindStringExact returns -1 when no item matches the whole text.
        If cbo.FindStringExact(strYear) > -1 Then
            YearExistsInCombobox = True
        Else
            YearExistsInCombobox = False
        End If
    End Function

    ''' <summary>
    ''' Empty by default, in which case cmdOK_Click leaves every activity status unchanged.
    ''' </summary>
    Public strActivityID As String = ""
End Class
