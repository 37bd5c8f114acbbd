' Lets the user edit one row of the Running table, the one whose ID is in the Tag of the item
' selected in frmMain's list. On load it fills the combo boxes from the database, and GetInfo
' reads the row, joined with its shoe, into the controls. SwitchView and ResizeCommon switch the
' layout between training and competition and restack the lower controls. OK turns hours, minutes
' and seconds into one total, writes every field back through UpdateRun, and only on success
' updates the list row and reloads the shoe list. The code shares state through frmMain.sConn,
' frmMain.lvwMain's selection and txtShoes.Tag, which holds the shoe ID.
Option Explicit On
Option Infer Off

Imports System.Data.OleDb

Public Class frmEdit

    Private Sub btnCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountry.Click
        ' Passing Me makes this form the owner, so the country dialog stays on top of the edit
        ' form while it is open.
        frmCountry.ShowDialog(Me)
    End Sub

    Private Sub btnShoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShoes.Click
        ' No owner is passed, so ShowDialog uses the currently active window as the owner.
        frmSelectShoes.ShowDialog()
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' GetInfo sets SelectedIndex and then calls SwitchView itself, so on load the view can be
        ' switched twice: once here through the event and once there.
        SwitchView(cboType.SelectedIndex)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closed before it is disposed: under Mono a modal form disposed first never raises
        ' FormClosed, and the forms ShowDialog disabled stay disabled.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Make sure that Len(cboCountries.Text) = 0, or a country name that exists
        ' is in the combobox before updating the database.
        If Len(cboCountries.Text) > 0 Then
            ' An empty country passes this check and is stored as NULL by UpdateRun. Any other
            ' text must match an existing country, or the dialog stays open with nothing saved.
            If Not (modGeneral.CountryExists(cboCountries.Text)) Then
                MsgBox(cboCountries.Text & " finns inte. Klicka på knappen 'Välj land...' för att hitta landet.", _
                    vbInformation)
                Exit Sub
            End If

        End If

        ' The row ID comes from the Tag of the first selected list item, the same item that
        ' GetInfo loaded.
        If frmMain.lvwMain.Items.Count > 0 Then
            Dim iSeconds As Integer
            ' Each box that is not numeric adds nothing. For example, 1 h, 5 min and 30 s give 30
            ' + 5*60 + 1*3600 = 3930. If all three are empty the total is 0, which UpdateRun
            ' stores as NULL.
            If IsNumeric(cboSeconds.Text) Then iSeconds = CInt(cboSeconds.Text)
            If IsNumeric(cboMinutes.Text) Then iSeconds = iSeconds + 60 * CInt(cboMinutes.Text)
            If IsNumeric(cboHours.Text) Then iSeconds = iSeconds + 3600 * CInt(cboHours.Text)
            ' A failed update keeps the dialog open, and the list row as it was.
            If Not UpdateRun(frmMain.sConn, _
                    frmMain.lvwMain.SelectedItems(0).Tag.ToString, _
                    cboRoute.Text, _
                    cboLocation.Text, _
                    txtDistance.Text, _
                    iSeconds, _
                    dtp.Value.ToString("yyyy-MM-dd"), _
                    cboCountries.Text, _
                    cboDivision.Text, _
                    txtDivisionPosition.Text, _
                    txtOverallPosition.Text, _
                    txtComment.Text, _
                    txtHiddenComment.Text, _
                    txtImagePath.Text, _
                    txtThumbnailPath.Text, _
                    txtUrl.Text, _
                    cboType.SelectedIndex, _
                    CStr(txtShoes.Tag), _
                    cboOrganizer.Text, _
                    chkVirtual.Checked) Then Exit Sub
            ' The list row is updated in place instead of being reloaded. Its columns are date,
            ' route, location, distance, time and pace.
            frmMain.lvwMain.SelectedItems(0).Text = _
                dtp.Value.ToShortDateString
            frmMain.lvwMain.SelectedItems(0).SubItems(1).Text = _
                cboRoute.Text
            frmMain.lvwMain.SelectedItems(0).SubItems(2).Text = _
                cboLocation.Text
            frmMain.lvwMain.SelectedItems(0).SubItems(3).Text = _
                txtDistance.Text
            frmMain.lvwMain.SelectedItems(0).SubItems(4).Text = _
                modGeneral.FormatSecondsToTime(iSeconds)
            ' The distance goes through CInt, so FormatSpeedToPace gets a whole number. A distance
            ' that is not numeric leaves the pace column empty.
            frmMain.lvwMain.SelectedItems(0).SubItems(5).Text = _
                If(IsNumeric(txtDistance.Text), modGeneral.FormatSpeedToPace(iSeconds, CInt(txtDistance.Text)), "")
            ' The shoe list is reloaded because the run's shoe may have changed.
            frmMain.ListShoes(frmMain.sConn, frmMain.lvwShoes, _
                            frmMain.chkShowOnlyActiveShoes.Checked)
        End If



        ' This is also reached when the main list is empty, and then the form closes without
        ' writing anything.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        Me.Text = My.Resources.strEdit
        ' The order of these items sets the index meaning used everywhere: 0 is training and 1 is
        ' competition, in SwitchView, in GetInfo and in UpdateRun's iRace.
        cboType.Items.Add(My.Resources.strTraining)
        cboType.Items.Add(My.Resources.strCompetition)
        ' This fills cboRoute with routes. SwitchView later refills it with routes or with
        ' EnumNames, depending on the run's type.
        modGeneral.EnumRoutes(frmMain.sConn, cboRoute)

        'Fill combobox for hours
        For i = 0 To 23
            ' The items are Integers, so GetInfo can select hours, minutes and seconds by setting
            ' SelectedItem to an Integer value.
            cboHours.Items.Add(i)
        Next
        'Fill combobox for minutes and seconds
        For i = 0 To 59
            cboMinutes.Items.Add(i)
            cboSeconds.Items.Add(i)
        Next
        modGeneral.EnumLocations(frmMain.sConn, cboLocation)
        modGeneral.EnumCountries(frmMain.sConn, cboCountries)
        modGeneral.EnumDivision(frmMain.sConn, cboDivision)
        modGeneral.EnumOrganizers(frmMain.sConn, cboOrganizer)

        'Set the the button image
        cmdOK.Image = My.Resources.Check16.ToBitmap
        cmdCancel.Image = My.Resources.Cancel16.ToBitmap

        If frmMain.lvwMain.Items.Count > 0 Then
            ' The loop stops at the first selected item. That item's Tag holds the Running ID
            ' passed to GetInfo.
            For i = 0 To frmMain.lvwMain.Items.Count - 1
                If frmMain.lvwMain.Items(i).Selected Then Exit For
            Next i
            'Get info from database
            GetInfo(frmMain.sConn, frmMain.lvwMain.Items(i).Tag.ToString)
        End If
        ' This lays out the lower controls once all fields have been loaded.
        ResizeCommon()
    End Sub

    Private Sub frmEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Don't let the form be too small
        If Me.Height < 568 Then Me.Height = 568
        If Me.Width < 460 Then Me.Width = 460

        ' Before a type is chosen, SelectedIndex is -1 and neither case runs. The comment box then
        ' keeps its current Top.
        Select Case cboType.SelectedIndex
            Case 0 'Training
                txtComment.Top = cboCountries.Top + cboCountries.Height + 8
            Case 1 'Competition
                txtComment.Top = cboOrganizer.Top + cboOrganizer.Height + 8
        End Select
        ResizeCommon()
    End Sub

    ''' <summary>
    ''' Loads one Running row into the controls. The LEFT JOIN returns the run even when it has no
    ''' shoe; the Shoes columns are then NULL. Because both tables have an ID column, the shoe's ID
    ''' is read as Shoes.ID.
    ''' </summary>
    Private Sub GetInfo(ByVal sConn As String, ByVal sID As String)
        Dim cnSQL As New OleDbConnection
        Dim cmdSend As OleDbCommand
        Dim drRuns As OleDbDataReader
        Dim iSeconds, iMinutes, iHours As Integer

        cnSQL.ConnectionString = sConn
        cnSQL.Open()

        If cnSQL.State = ConnectionState.Open Then
            cmdSend = New OleDbCommand
            cmdSend.Connection = cnSQL
            cmdSend.CommandType = CommandType.Text
            cmdSend.CommandText = "SELECT * " & _
                                    "FROM Running " & _
                                    "LEFT JOIN Shoes ON Running.Shoes = Shoes.ID " & _
                                    "WHERE Running.ID = " & sID
            drRuns = cmdSend.ExecuteReader
            If Not (drRuns.IsClosed) Then
                While drRuns.Read
                    'Get type first since the first case changes entire view
                    If drRuns("Race") = False Then
                        cboType.SelectedIndex = 0
                    Else
                        cboType.SelectedIndex = 1
                    End If

                    ' Setting SelectedIndex to the value it already has raises no change event, so
                    ' SwitchView is called here directly to make sure the view matches the row.
                    SwitchView(cboType.SelectedIndex)

                    dtp.Value = CDate(drRuns("Date"))
                    If Not (IsDBNull(drRuns("Name"))) Then
                        cboRoute.Text = CStr(drRuns("Name"))
                    End If
                    If Not (IsDBNull(drRuns("Distance"))) Then
                        txtDistance.Text = CStr(drRuns("Distance"))
                    End If
                    If Not (IsDBNull(drRuns("Time"))) Then
                        ' The stored time is in whole seconds. For example, 3930 gives 3930\3600 =
                        ' 1 hour, (3930-3600)\60 = 5 minutes and 3930-3600-300 = 30 seconds.
                        iHours = CInt(drRuns("Time") \ 3600)
                        iMinutes = CInt((drRuns("Time") - (iHours * 3600)) \ 60)
                        iSeconds = CInt(drRuns("Time") - ((iHours * 3600)) - (iMinutes * 60))
                        cboHours.SelectedItem = iHours
                        cboMinutes.SelectedItem = iMinutes
                        cboSeconds.SelectedItem = iSeconds
                    End If
                    If Not (IsDBNull(drRuns("Location"))) Then
                        cboLocation.Text = CStr(drRuns("Location"))
                    End If
                    If Not (IsDBNull(drRuns("Country"))) Then
                        cboCountries.Text = CStr(drRuns("Country"))
                    End If
                    If Not (IsDBNull(drRuns("Division"))) Then
                        cboDivision.Text = CStr(drRuns("Division"))
                    End If
                    If Not (IsDBNull(drRuns("DivisionPosition"))) Then
                        txtDivisionPosition.Text = CStr(drRuns("DivisionPosition"))
                    End If
                    If Not (IsDBNull(drRuns("OverallPosition"))) Then
                        txtOverallPosition.Text = CStr(drRuns("OverallPosition"))
                    End If
                    ' The comment, path and URL fields are cleared on NULL. The fields above are
                    ' left as they were on NULL, which is empty on a newly loaded form.
                    If Not (IsDBNull(drRuns("Running.Comment"))) Then
                        txtComment.Text = CStr(drRuns("Running.Comment"))
                    Else
                        txtComment.Text = ""
                    End If
                    If Not (IsDBNull(drRuns("HiddenComment"))) Then
                        txtHiddenComment.Text = CStr(drRuns("HiddenComment"))
                    Else
                        txtHiddenComment.Text = ""
                    End If
                    If Not (IsDBNull(drRuns("ImagePath"))) Then
                        txtImagePath.Text = CStr(drRuns("ImagePath"))
                    Else
                        txtImagePath.Text = ""
                    End If
                    If Not (IsDBNull(drRuns("ThumbnailPath"))) Then
                        txtThumbnailPath.Text = CStr(drRuns("ThumbnailPath"))
                    Else
                        txtThumbnailPath.Text = ""
                    End If
                    If Not (IsDBNull(drRuns("Url"))) Then
                        txtUrl.Text = CStr(drRuns("Url"))
                    Else
                        txtUrl.Text = ""
                    End If
                    ' The shoe is shown only when it has both a description and an ID. Otherwise
                    ' txtShoes.Tag stays Nothing, CStr gives "" in cmdOK, and UpdateRun writes
                    ' Shoes as NULL.
                    If Not (IsDBNull(drRuns("Description"))) Then
                        If Not (IsDBNull(drRuns("Shoes.ID"))) Then
                            txtShoes.Text = CStr(drRuns("Description"))
                            txtShoes.Tag = drRuns("Shoes.ID")
                        End If
                    End If
                    If Not (IsDBNull(drRuns("Organizer"))) Then
                        cboOrganizer.Text = CStr(drRuns("Organizer"))
                    End If
                    ' A NULL VirtualRace leaves the checkbox in its current state.
                    If Not IsDBNull(drRuns("VirtualRace")) Then
                        chkVirtual.Checked = CBool(drRuns("VirtualRace"))
                    End If
                End While
            End If
            cmdSend.Dispose()
            cnSQL.Close()
        End If
        cnSQL.Dispose()
    End Sub

    ''' <summary>
    ''' Gives the comment box whatever height is left after the fixed-height controls below it and a
    ''' 100-pixel allowance. For example, with a height of 568, a comment Top of 300, text boxes 20
    ''' high and OK 25 high: 568 - 300 - 20 - 20 - 20 - 25 - 20 - 100 = 63.
    ''' </summary>
    Private Sub ResizeCommon()
        txtComment.Height = Me.Height - txtComment.Top - _
                            txtHiddenComment.Height - txtImagePath.Height - _
                            txtThumbnailPath.Height - cmdOK.Height - _
                            txtShoes.Height - 100
        'Use a fixed value of 100 pixels to make up for the space between
        'each item and the margin.

        txtHiddenComment.Top = txtComment.Top + txtComment.Height + 6
        ' Every text box below the comment is placed 6 pixels under the one above it, and each
        ' label is set 3 pixels lower than its box.
        lblHiddenComment.Top = txtHiddenComment.Top + 3

        txtImagePath.Top = txtHiddenComment.Top + txtHiddenComment.Height + 6
        lblImagePath.Top = txtImagePath.Top + 3

        txtThumbnailPath.Top = txtImagePath.Top + txtImagePath.Height + 6
        lblThumbnailPath.Top = txtThumbnailPath.Top + 3

        txtUrl.Top = txtThumbnailPath.Top + txtThumbnailPath.Height + 6
        lblUrl.Top = txtUrl.Top + 3

        txtShoes.Top = txtUrl.Top + txtUrl.Height + 6
        lblShoes.Top = txtShoes.Top + 3
        btnShoes.Top = txtShoes.Top

        ' OK's Top is the bottom of txtThumbnailPath plus the URL and shoe box heights plus 16.
        ' Because the two 6-pixel gaps above account for 12 of those 16, OK always ends up 4
        ' pixels below the bottom of txtShoes, whatever the box heights are.
        cmdOK.Top = txtThumbnailPath.Top + txtThumbnailPath.Height + _
            txtUrl.Height + txtShoes.Height + 16
        cmdCancel.Top = cmdOK.Top
    End Sub

    ''' <summary>
    ''' Index 0 shows the training fields and 1 shows the competition fields. Any other index
    ''' changes no control but still restacks the layout.
    ''' </summary>
    Private Sub SwitchView(ByVal i As Integer)
        Select Case i
            Case 0 'Training
                cmdRoute.Visible = True
                cmdRoute.Text = My.Resources.strNewRoute & "..."
                chkVirtual.Visible = False
                lblRoute.Text = My.Resources.String17
                lblDivision.Visible = False
                cboDivision.Visible = False
                lblDivisionPosition.Visible = False
                txtDivisionPosition.Visible = False
                lblOverallPosition.Visible = False
                txtOverallPosition.Visible = False
                lblOrganizer.Visible = False
                cboOrganizer.Visible = False
                ' The comment box goes 8 pixels under the last visible field above it. In training
                ' that is the country box, because the competition fields are hidden.
                txtComment.Top = cboCountries.Top + cboCountries.Height + 8
                lblComment.Top = txtComment.Top + 2

                modGeneral.EnumRoutes(frmMain.sConn, cboRoute)
            Case 1 'Competition
                cmdRoute.Visible = False
                chkVirtual.Visible = True
                lblRoute.Text = My.Resources.strSelectCompetition
                lblDivision.Visible = True
                cboDivision.Visible = True
                lblDivisionPosition.Visible = True
                txtDivisionPosition.Visible = True
                lblOverallPosition.Visible = True
                txtOverallPosition.Visible = True
                lblOrganizer.Visible = True
                cboOrganizer.Visible = True
                txtComment.Top = cboOrganizer.Top + cboOrganizer.Height + 8
                lblComment.Top = txtComment.Top + 2
                ' In competition mode the route combo box is filled through EnumNames instead of
                ' with routes.
                modGeneral.EnumNames(frmMain.sConn, cboRoute)
        End Select
        ResizeCommon()
    End Sub

    ''' <summary>
    ''' Writes all edited columns of one Running row. Each empty text value becomes a literal NULL
    ''' and takes no parameter; each non-empty one becomes a ? placeholder. Time, date, type, shoe
    ''' and virtual flag are inlined into the SQL. Returns True only when the statement runs without
    ''' an OleDbException; otherwise it returns the default False.
    ''' </summary>
    Private Function UpdateRun(ByVal strConn As String, ByVal sID As String, ByVal sName As String, _
                        ByVal sLocation As String, ByVal sDistance As String, _
                        ByVal iTime As Integer, _
                        ByVal sDate As String, ByVal sCountry As String, _
                        ByVal sDivision As String, ByVal sDivisionPosition As String, _
                        ByVal sOverallPosition As String, ByVal strComment As String, _
                        ByVal strHiddenComment As String, ByVal strImagePath As String, _
                        ByVal strThumbnailPath As String, ByVal strUrl As String, _
                        ByVal iRace As Integer, ByVal strShoesID As String, _
                        ByVal strOrganizer As String, ByVal bolVirtualRace As Boolean) As Boolean
        Dim cnSQL As New OleDbConnection
        Dim cmdSend As OleDbCommand

        Dim sqlName, sqlLocation, sqlDistance, sqlTime, _
            sqlDate, sqlCountry, sqlDivision, _
            sqlDivisionPosition, sqlOverallPosition, _
        sqlComment, sqlHiddenComment, sqlImagePath, sqlThumbnailPath, sqlUrl, sqlType, sqlShoes, sqlOrganizer As String

        If sName.Length = 0 Then
            sqlName = "NULL"
        Else
            sqlName = "?"
        End If

        If sLocation.Length = 0 Then
            sqlLocation = "NULL"
        Else
            sqlLocation = "?"
        End If

        If sDistance.Length = 0 Then
            sqlDistance = "NULL"
        Else
            sqlDistance = "?"
        End If

        ' Zero seconds is stored as NULL, so a time of 0:00:00 cannot be saved apart from no time
        ' at all.
        If iTime = 0 Then
            sqlTime = "NULL"
        Else
            sqlTime = CStr(iTime)
        End If

        If sDate.Length = 0 Then
            sqlDate = "NULL"
        Else
            ' The date is inlined between # signs and takes no parameter slot. Its text is
            ' year-month-day, which reads the same under every regional setting.
            sqlDate = "#" & sDate & "#"
        End If

        If sCountry.Length = 0 Then
            sqlCountry = "NULL"
        Else
            sqlCountry = "?"
        End If

        If sDivision.Length = 0 Then
            sqlDivision = "NULL"
        Else
            sqlDivision = "?"
        End If

        If sDivisionPosition.Length = 0 Then
            sqlDivisionPosition = "NULL"
        Else
            sqlDivisionPosition = "?"
        End If

        If sOverallPosition.Length = 0 Then
            sqlOverallPosition = "NULL"
        Else
            sqlOverallPosition = "?"
        End If

        sqlComment = CStr(IIf(Len(strComment) = 0, "NULL", "?"))
        sqlHiddenComment = CStr(IIf(Len(strHiddenComment) = 0, "NULL", _
                                    "?"))
        sqlImagePath = CStr(IIf(Len(strImagePath) = 0, "NULL", "?"))
        sqlThumbnailPath = CStr(IIf(Len(strThumbnailPath) = 0, "NULL", _
                                    "?"))
        sqlUrl = CStr(IIf(Len(strUrl) = 0, "NULL", "?"))
        ' Only index 0 maps to False. Every other value, including -1, maps to True.
        If iRace = 0 Then
            sqlType = "False"
        Else
            sqlType = "True"
        End If
        If Len(strShoesID) = 0 Then
            sqlShoes = "NULL"
        Else
            ' The shoe ID is inlined into the SQL as text, with no parameter.
            sqlShoes = strShoesID
        End If
        If strOrganizer.Length = 0 Then
            sqlOrganizer = "NULL"
        Else
            sqlOrganizer = "?"
        End If

        cnSQL.ConnectionString = strConn
        cnSQL.Open()

        If cnSQL.State = ConnectionState.Open Then
            cmdSend = New OleDbCommand
            cmdSend.Connection = cnSQL
            ' CStr of a Boolean gives True or False, which the SQL takes as a literal for
            ' VirtualRace.
            cmdSend.CommandText = "UPDATE Running SET " & _
                                    "[Name] = " & sqlName & ", " & _
                                    "Location = " & sqlLocation & ", " & _
                                    "Distance = " & sqlDistance & ", " & _
                                    "[Time] = " & sqlTime & ", " & _
                                    "[Date] = " & sqlDate & ", " & _
                                    "Country = " & sqlCountry & ", " & _
                                    "Division = " & sqlDivision & ", " & _
                                    "DivisionPosition = " & sqlDivisionPosition & ", " & _
                                    "OverallPosition = " & sqlOverallPosition & ", " & _
                                    "Comment = " & sqlComment & ", " & _
                                    "HiddenComment = " & sqlHiddenComment & ", " & _
                                    "ImagePath = " & sqlImagePath & ", " & _
                                    "ThumbnailPath = " & sqlThumbnailPath & ", " & _
                                    "Url = " & sqlUrl & ", " & _
                                    "Race = " & sqlType & ", " & _
                                    "Shoes = " & sqlShoes & ", " & _
                                    "Organizer = " & sqlOrganizer & ", " & _
                                    "VirtualRace = " & CStr(bolVirtualRace) & " " & _
                                    "WHERE ID = " & sID

            'Parameters are positional and must follow the order in the statement
            If sName.Length > 0 Then cmdSend.Parameters.AddWithValue("@Name", sName)
            If sLocation.Length > 0 Then cmdSend.Parameters.AddWithValue("@Location", sLocation)
            ' The comma is replaced first, so "5,5" becomes 5.5 under the invariant culture. Text
            ' that still does not parse is passed as a string for the database to convert.
            If sDistance.Length > 0 Then cmdSend.Parameters.AddWithValue("@Distance", ToNumericValue(Replace(sDistance, ",", ".")))
            ' Time and Date come between Distance and Country in the statement, but they are
            ' inlined, so no parameter is added for them here.
            If sCountry.Length > 0 Then cmdSend.Parameters.AddWithValue("@Country", sCountry)
            If sDivision.Length > 0 Then cmdSend.Parameters.AddWithValue("@Division", sDivision)
            If sDivisionPosition.Length > 0 Then cmdSend.Parameters.AddWithValue("@DivisionPosition", ToNumericValue(sDivisionPosition))
            If sOverallPosition.Length > 0 Then cmdSend.Parameters.AddWithValue("@OverallPosition", ToNumericValue(sOverallPosition))
            If Len(strComment) > 0 Then cmdSend.Parameters.AddWithValue("@Comment", strComment)
            If Len(strHiddenComment) > 0 Then cmdSend.Parameters.AddWithValue("@HiddenComment", strHiddenComment)
            If Len(strImagePath) > 0 Then cmdSend.Parameters.AddWithValue("@ImagePath", strImagePath)
            If Len(strThumbnailPath) > 0 Then cmdSend.Parameters.AddWithValue("@ThumbnailPath", strThumbnailPath)
            If Len(strUrl) > 0 Then cmdSend.Parameters.AddWithValue("@Url", strUrl)
            If strOrganizer.Length > 0 Then cmdSend.Parameters.AddWithValue("@Organizer", strOrganizer)

            Try
                cmdSend.ExecuteNonQuery()
                ' Assigning to the function name sets the return value. If the update fails, or
                ' the connection is not open, the function returns False.
                UpdateRun = True
            Catch ex As OleDbException
                MessageBox.Show(ex.Message, "UpdateRun")
            End Try

            cmdSend.Dispose()
            cnSQL.Close()
        End If
        cnSQL.Dispose()
    End Function

    ''' <summary>
    ''' Parses with the invariant culture and Float style, so a sign, a point as the decimal
    ''' separator, an exponent and surrounding spaces are accepted, but thousands separators are
    ''' not. For example, "12" returns the Double 12 and "12a" comes back as the same string.
    ''' </summary>
    Private Shared Function ToNumericValue(ByVal s As String) As Object
        Dim d As Double
        If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
            Return d
        End If
        Return s
    End Function

End Class
