' Fills the main form's statistics labels, decoration reports and event list from an OLE DB
' database, and checks the program version against a text file on the update site. The three
' methods that take a connection string return at once when it is empty. Otherwise each opens its
' own connection, runs SQL against the Running or Calendar table, and writes results to labels, a
' ListView and status-bar panels. ListDecorations dispatches the decoration report: the index
' selected in lvwDecorations picks which list method fills lvwReport and whether a seventh column
' exists. ListPrestation reads that same selection, so it relies on exactly one item being
' selected. Query errors are mostly shown in message boxes titled with the method name, while the
' version check ignores every error.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports Joggaren.modGeneral

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Fills the statistics labels with records from the Running table: fastest marathon, half
    ''' marathon, 10 km and 5 km, fastest pace, longest run, total distance and number of runs. The
    ''' three flags are checked in order, so bolAll wins over bolTraining, which wins over bolRace.
    ''' If none is set, every run is counted, as with bolAll.
    ''' </summary>
    Private Sub GetStatistics(ByVal strConn As String, ByVal bolAll As Boolean, ByVal bolTraining As Boolean, ByVal bolRace As Boolean)

        'Get statistics to be shown

        Dim strWhere As String
        Dim objConn As OleDbConnection

        ' An empty connection string leaves the labels untouched, because ClearStatistics is only
        ' reached after this check.
        If Len(strConn) = 0 Then
            Exit Sub
        End If

        ' ClearStatistics runs before any query, so whatever it leaves in a label stays there when
        ' the matching query finds no row.
        ClearStatistics()

        ' Each filter text begins with AND so it can be appended after an existing condition;
        ' queries below with no other condition use WHERE 1 = 1 to give it one.
        strWhere = ""

        If bolAll Then
            strWhere = ""
        ElseIf bolTraining Then
            ' Training means not marked as a race, so rows with a null Race flag count as training
            ' here and are left out of the race filter below.
            strWhere = " AND (Race = False OR Race IS NULL)"
        ElseIf bolRace Then
            strWhere = " AND Race = True"
        End If

        'Open connection to the database
        objConn = New OleDbConnection
        objConn.ConnectionString = strConn
        Try
            objConn.Open()
        Catch ex As Exception
            ' A failed Open is only reported; the State check below then skips every query, and
            ' the connection is still disposed at the end.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetStatistics")
        End Try
        If objConn.State = ConnectionState.Open Then

            'Get fastest marathon...
            Dim strValue As String
            ' One command object serves all eight queries, with CommandText replaced before each
            ' ExecuteReader.
            Dim objCommand As New OleDbCommand
            objCommand.Connection = objConn
            ' The window 42195 to 42600 m accepts marathons measured a little long. The subquery
            ' finds the lowest time in the window. The outer query repeats the window and filter
            ' so that a run of another distance with that same time is not picked. When several
            ' runs tie, only the first row is read.
            objCommand.CommandText = "SELECT [Time], [Name], [Date] FROM Running WHERE [Time] = (SELECT MIN([Time]) FROM Running WHERE Distance BETWEEN 42195 AND 42600" & strWhere & ") AND Distance BETWEEN 42195 AND 42600" & strWhere
            Try
                Dim objDataReader As OleDbDataReader
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = FormatSecondsToTime(objDataReader(0))
                            ' The label is written only when a name or a date exists, so a time
                            ' with neither stays unshown. A name with no date gives the time, a
                            ' space and the name in parentheses.
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                strValue = strValue + " ("
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        ' The + operator binds before &, so the space is added to
                                        ' strValue first and the date is then appended as text.
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblFastestMarathonValue.Text = strValue
                            End If

                        End If
                    End If
                    ' Each reader is closed before the command runs again, because the connection
                    ' cannot serve a second query while a reader is still open on it.
                    objDataReader.Close()
                End If

                'Get fastest halfmarathon...
                objCommand.CommandText = "SELECT [Time], [Name], [Date] FROM Running WHERE [Time] = (SELECT MIN([Time]) FROM Running WHERE Distance BETWEEN 21097 AND 21300" & strWhere & ") AND Distance BETWEEN 21097 AND 21300" & strWhere
                ' Same lookup as the marathon block, using the half-marathon window 21097 to 21300
                ' m and filling its own label.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = FormatSecondsToTime(objDataReader(0))
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                strValue = strValue + " ("
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblFastestHalfMarathonValue.Text = strValue
                            End If

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get fastest 10 km
                objCommand.CommandText = "SELECT [Time], [Name], [Date] FROM Running WHERE [Time] = (SELECT MIN([Time]) FROM Running WHERE Distance BETWEEN 10000 AND 10100" & strWhere & ") AND Distance BETWEEN 10000 AND 10100" & strWhere
                ' The 10 km window is 10000 to 10100 m; the formatting matches the marathon block.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = FormatSecondsToTime(objDataReader(0))
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                strValue = strValue + " ("
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblFastest10kmValue.Text = strValue
                            End If

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get fastest 5 km
                objCommand.CommandText = "SELECT [Time], [Name], [Date] FROM Running WHERE [Time] = (SELECT MIN([Time]) FROM Running WHERE Distance BETWEEN 5000 AND 5100" & strWhere & ") AND Distance BETWEEN 5000 AND 5100" & strWhere
                ' The 5 km window is 5000 to 5100 m, with the same pattern as above.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = FormatSecondsToTime(objDataReader(0))
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                strValue = strValue + " ("
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblFastest5kmValue.Text = strValue
                            End If

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get fastest tempo run...
                objCommand.CommandText = "SELECT ([Time] / (Distance / 1000)) AS Tempo, [Name], [Date], Distance FROM Running WHERE [Time] / Distance = (SELECT MIN([Time] / Distance) FROM Running WHERE 1 = 1" & strWhere & ")" & strWhere
                ' The subquery finds the smallest Time divided by Distance, and the Tempo column
                ' scales that ratio to seconds per km. Example: 3000 s over 10000 m is 0.3 s/m,
                ' which becomes 300 s/km. strWhere is appended both inside the subquery and after
                ' it, so the outer rows keep the same filter.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            ' Tempo is seconds per km, so 302 s/km is shown as 5:02 min/km.
                            strValue = FormatSpeedToPace(objDataReader(0), 1000) & " min/km"
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                ' For pace, the distance in meters comes first inside the
                                ' parentheses, ahead of the name and date, so a 10000 m run reads
                                ' as the pace, then 10000 m, the name and the date.
                                strValue = strValue + " (" & objDataReader(3) & " m, "
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblFastestRunValue.Text = strValue
                            End If

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get longest run...
                objCommand.CommandText = "SELECT Distance, [Name], [Date] FROM Running WHERE Distance = (SELECT MAX(Distance) FROM Running WHERE 1 = 1" & strWhere & ")" & strWhere
                ' The longest run is the largest Distance under the filter, shown in meters with a
                ' trailing period; as with the other records, only the first tied row is used.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = objDataReader(0) & " m."
                            If Not IsDBNull(objDataReader(1)) Or Not IsDBNull(objDataReader(2)) Then
                                strValue = strValue + " ("
                                If Not IsDBNull(objDataReader(1)) Then
                                    strValue = strValue + objDataReader(1)
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + " " & objDataReader(2)
                                    End If
                                Else
                                    If Not IsDBNull(objDataReader(2)) Then
                                        strValue = strValue + objDataReader(2)
                                    End If
                                End If
                                strValue = strValue + ")"

                                'Show in app
                                lblLongestRunValue.Text = strValue
                            End If

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get total distance...
                objCommand.CommandText = "SELECT SUM(Distance) / 1000 FROM Running WHERE 1 = 1" & strWhere
                ' SUM is null when no row matches, and the IsDBNull check below then leaves the
                ' label untouched.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            ' Math.Round with no mode rounds midpoints to even. For example, 12345
                            ' m becomes 12.345 and shows as 12 km., and 12500 m becomes 12.5,
                            ' which also shows as 12.
                            strValue = Math.Round(objDataReader(0), 0) & " km."

                            'Show in app
                            lblTotalDistanceValue.Text = strValue

                        End If
                    End If
                    objDataReader.Close()
                End If

                'Get total runs...
                objCommand.CommandText = "SELECT COUNT(ID) FROM Running WHERE 1 = 1" & strWhere
                ' COUNT never returns null, so a filter with no matching runs shows 0 st.
                objDataReader = objCommand.ExecuteReader()
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        objDataReader.Read()
                        If Not IsDBNull(objDataReader(0)) Then
                            strValue = objDataReader(0) & " st."

                            'Show in app
                            lblTotalRunsValue.Text = strValue

                        End If
                    End If
                    objDataReader.Close()
                End If


            Catch ex As Exception
                ' An error in any query skips the remaining ones, and labels already filled keep
                ' their values.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetStatistics")

            End Try

            ' Command and connection are closed only on the open path; the connection object is
            ' disposed after End If in every case.
            objCommand.Dispose()
            objConn.Close()

        End If

        objConn.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True when strCountry matches exactly one entry from GetEuropeanCountries. The list
    ''' is copied into a one-column DataTable so that DataTable.Select can do the comparison. If the
    ''' list held the same name twice, Select would return two rows and the result would be False.
    ''' </summary>
    Private Function IsEuropeanCountry(ByVal strCountry As String) As Boolean

        'Check if country is in Europe

        Dim bolFound As Boolean
        Dim arrCountries As String()
        Dim dtCountries As DataTable
        Dim drCountry As DataRow

        arrCountries = GetEuropeanCountries()

        'Populate a datatable for searching...
        dtCountries = New DataTable
        dtCountries.Columns.Add("Country")
        For Each record As String In arrCountries
            drCountry = dtCountries.NewRow
            drCountry(0) = record
            dtCountries.Rows.Add(drCountry)
        Next

        ' Single quotes in the input are doubled so a name containing an apostrophe stays inside
        ' the filter's string literal. DataTable comparisons ignore case by default, so "germany"
        ' matches "Germany".
        If dtCountries.Select("Country = '" & Replace(strCountry, "'", "''") & "'").Count = 1 Then
            bolFound = True
        Else
            bolFound = False
        End If

        dtCountries.Dispose()

        Return bolFound

    End Function

    ''' <summary>
    ''' Downloads version-joggaren.txt from the UpdateUrl setting. Returns False only when that text
    ''' parses to a version greater than the running ProductVersion. The result starts as True, so a
    ''' network error, a bad status or an unparsable file all report the program as up to date.
    ''' </summary>
    Private Function IsVersionUpToDate() As Boolean

        'Check version against website

        Dim bolIsLatest As Boolean

        bolIsLatest = True

        Try
            'Create request
            Dim req As HttpWebRequest = HttpWebRequest.Create(My.Settings.UpdateUrl & "version-joggaren.txt")
            req.UserAgent = Application.ProductName + " Update"
            req.Method = "GET"
            ' HttpWebRequest.GetResponse throws for most HTTP error statuses, so those cases
            ' usually reach the Catch instead of the StatusCode test.
            Dim res As HttpWebResponse = req.GetResponse()
            If res.StatusCode = HttpStatusCode.OK Then
                'Get stream from response
                Dim tr As New StreamReader(res.GetResponseStream())
                'Read string from stream
                Dim strUpdateVersion = tr.ReadToEnd()
                ' The versions are compared part by part as numbers, so 1.0.10 is newer than 1.0.9
                ' and a line break after the downloaded text does not count.
                bolIsLatest = (New Version(Application.ProductVersion) >= New Version(strUpdateVersion.Trim()))
                tr.Dispose()
            End If

            'Remove old stuff after updating
            If System.IO.File.Exists(Application.ExecutablePath + ".old") Then
                ' Deletes a leftover copy of the executable with the .old suffix. Because this
                ' sits inside the Try after the request, a failed download also skips this cleanup
                ' for that call.
                System.IO.File.Delete(Application.ExecutablePath + ".old")
            End If

        Catch ex As Exception
            'Do nothing!
        End Try

        Return bolIsLatest

    End Function

    ''' <summary>
    ''' Fills lvwReport for the decoration selected in lvwDecorations and enables Print and Preview
    ''' when rows result. Indexes 0 to 12 go to ListRuns, 13 to ListVikingTrophy, 14 to
    ''' ListSvettdroppen, and 15 to 18 to ListPrestation. The report has six base columns; a seventh
    ''' is added or relabelled for 13 and 14 and removed for the other ranges.
    ''' </summary>
    Private Sub ListDecorations()

        Dim lngSelected As Integer

        ' With no single selection, the report is cleared, and the check at the end then disables
        ' Print and Preview.
        If lvwDecorations.SelectedItems.Count = 1 Then

            lngSelected = lvwDecorations.SelectedItems(0).Index

            'Speed stuff...
            'Distance stuff...
            If lngSelected >= 0 AndAlso lngSelected <= 12 Then
                'Remove Organizer from report
                If lvwReport.Columns.Count = 7 Then
                    lvwReport.Columns.RemoveAt(6)
                End If
                ' The selected index is handed to ListRuns unchanged, and the hide-virtual
                ' checkbox goes in as the last argument.
                ListRuns(sConn, lvwReport, 1, "", "", "42195", "", -1, "", "ASC", lvwDecorations.SelectedItems(0).Index, chkHideVirtual.Checked)

                If lvwReport.Items.Count > 0 Then
                    tsMain.Items("Print").Enabled = True
                Else
                    tsMain.Items("Print").Enabled = False
                End If

                'Viking trophy stuff...
            ElseIf lngSelected = 13 Then
                If lvwReport.Columns.Count = 6 Then
                    ' A seventh column of width 70 is created when absent, or its header is reused
                    ' when an earlier choice left one, so the column count never passes seven.
                    lvwReport.Columns.Add(My.Resources.strOrganizer, 70)
                ElseIf lvwReport.Columns.Count = 7 Then
                    lvwReport.Columns.Item(6).Text = My.Resources.strOrganizer
                End If
                ListVikingTrophy(sConn, lvwReport, chkHideVirtual.Checked)

                If lvwReport.Items.Count > 0 Then
                    tsMain.Items("Print").Enabled = True
                Else
                    tsMain.Items("Print").Enabled = False
                End If

                'Svettdroppen stuff...
            ElseIf lngSelected = 14 Then
                ' The same six-or-seven column handling as above, with the seventh column titled
                ' for country.
                Select Case lvwReport.Columns.Count
                    Case 6
                        lvwReport.Columns.Add(My.Resources.strCountry, 70)
                    Case 7
                        lvwReport.Columns.Item(6).Text = My.Resources.strCountry
                End Select
                ListSvettdroppen(sConn, lvwReport, chkHideVirtual.Checked)

                If lvwReport.Items.Count > 0 Then
                    tsMain.Items("Print").Enabled = True
                Else
                    tsMain.Items("Print").Enabled = False
                End If

                'Z-stuff...
            ElseIf lngSelected >= 15 AndAlso lngSelected <= 18 Then
                'Remove Organizer from report
                If lvwReport.Columns.Count = 7 Then
                    lvwReport.Columns.RemoveAt(6)
                End If

                ' ListPrestation reads the lvwDecorations selection itself to choose its time
                ' limit, so it depends on the single-selection check above.
                ListPrestation(sConn, lvwReport, chkHideVirtual.Checked)

                If lvwReport.Items.Count > 0 Then
                    tsMain.Items("Print").Enabled = True
                Else
                    tsMain.Items("Print").Enabled = False
                End If

            End If

        Else

            lvwReport.Items.Clear()


        End If

        ' This last check also covers the cleared case; Preview then copies the state of Print.
        If lvwReport.Items.Count > 0 Then
            tsMain.Items("Print").Enabled = True
        Else
            tsMain.Items("Print").Enabled = False
        End If

        tsMain.Items("Preview").Enabled = tsMain.Items("Print").Enabled

    End Sub

    ''' <summary>
    ''' Reloads the events list from the Calendar table in date order. Each item shows the short
    ''' date, with the race name as a subitem and the row ID as Tag. The selected Tag is saved
    ''' before clearing and matched afterwards, so a refresh keeps the user's place. The item count
    ''' goes to the third status-bar panel.
    ''' </summary>
    Public Sub ListEvents(strConn As String, ByRef lvw As ListView)

        'Populate the events listview

        Dim lngEntries As Integer
        Dim objConn As OleDbConnection
        Dim strSelected As String

        If Len(strConn) = 0 Then
            'No connection, no data
            Exit Sub
        End If

        lngEntries = 0

        strSelected = ""

        'Is there an item selected?
        If lvw.SelectedItems.Count = 1 Then
            strSelected = lvw.SelectedItems(0).Tag
        End If

        lvw.Items.Clear()

        'Open connection to the database
        objConn = New OleDbConnection
        objConn.ConnectionString = strConn
        objConn.Open()
        If objConn.State = ConnectionState.Open Then

            Dim objCommand As New OleDbCommand
            objCommand.Connection = objConn
            objCommand.CommandText = "SELECT * FROM Calendar ORDER BY RaceDate"
            Try
                Dim objDataReader As OleDbDataReader
                objDataReader = objCommand.ExecuteReader()
                lngEntries = 0
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        Do While objDataReader.Read()
                            Dim itemX As ListViewItem
                            Dim dtDate As Date
                            ' A null RaceDate raises an error that the Catch shows, leaving only
                            ' the rows read before it in the list.
                            dtDate = objDataReader("RaceDate")
                            itemX = lvw.Items.Add(dtDate.ToShortDateString)
                            ' The ID is stored as a string so it can be compared with the saved
                            ' selection below.
                            itemX.Tag = objDataReader("ID").ToString()
                            If Not IsDBNull(objDataReader("RaceName")) Then
                                itemX.SubItems.Add(objDataReader("RaceName"))
                            Else
                                itemX.SubItems.Add("")
                            End If
                            lngEntries = lngEntries + 1
                        Loop
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListEvents")
            End Try

            If lngEntries > 0 Then

                'Restore selection
                For Each item As ListViewItem In lvw.Items
                    ' Only the first item whose Tag equals the saved value is selected.
                    If item.Tag = strSelected Then
                        item.Selected = True
                        Exit For
                    End If
                Next

            End If

            objCommand.Dispose()
            objConn.Close()

        End If

        objConn.Dispose()

        ssMain.Items(2).Text = lvw.Items.Count

    End Sub

    ''' <summary>
    ''' Lists marathon-or-longer races whose time meets the limit for the selected decoration (index
    ''' 15 to 18) and the gender from rbMale or rbFemale. Each item shows date, name, location,
    ''' distance, formatted time, pace and country. SelectedItems(0) of lvwDecorations is read
    ''' directly, so this relies on the selection check in ListDecorations.
    ''' </summary>
    Private Sub ListPrestation(strConn As String, ByRef lvw As ListView, Optional bolHideVirtual As Boolean = False)

        'Populate the report list, Prestationsmärke

        If Len(strConn) = 0 Then
            'No connection, no data
            Exit Sub
        End If

        lvw.Items.Clear()

        'Open connection to the database
        Dim objConn As New OleDbConnection
        objConn.ConnectionString = strConn
        Try
            ' Open sits inside the Try here, so an unreachable database is reported in a message
            ' box rather than passed to the caller.
            objConn.Open()
            If objConn.State = ConnectionState.Open Then
                Dim objCommand As New OleDbCommand
                objCommand.Connection = objConn

                ' Only races count, and only distances from 42195 m up, so longer runs qualify as
                ' well.
                Dim strWhere As String = " Distance >= 42195 AND Race = True"

                ' Virtual races are left out only on request, and a null VirtualRace counts as not
                ' virtual.
                If bolHideVirtual = True Then
                    strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"
                End If

                'Male
                If rbMale.Checked Then
                    'Find the correct time
                    Select Case lvwDecorations.SelectedItems(0).Index
                        ' Male limits in seconds, those GetDecorations ticks by: 11400 = 3:10:00,
                        ' 10800 = 3:00:00, 10200 = 2:50:00, 9600 = 2:40:00. Index 15 is the loosest
                        ' limit and 18 the tightest.
                        Case 15 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 11400"
                        Case 16 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 10800"
                        Case 17 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 10200"
                        Case 18 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 9600"
                    End Select

                    'Female
                ElseIf rbFemale.Checked Then
                    'Find the correct time
                    Select Case lvwDecorations.SelectedItems(0).Index
                        ' Female limits in seconds: 12600 = 3:30:00, 12000 = 3:20:00, 11400 =
                        ' 3:10:00, 10500 = 2:55:00.
                        Case 15 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 12600"
                        Case 16 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 12000"
                        Case 17 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 11400"
                        Case 18 : objCommand.CommandText = "SELECT * FROM Running WHERE" & strWhere & " AND [Time] <= 10500"
                    End Select

                End If

                'Find feasible runs
                Dim objDataReader As OleDbDataReader
                ' The query has no ORDER BY, so rows appear in whatever order the database returns
                ' them.
                objDataReader = objCommand.ExecuteReader()
                Dim itemX As ListViewItem
                If Not objDataReader.IsClosed Then
                    If objDataReader.HasRows Then
                        Dim lngCount As Integer

                        lngCount = 0

                        'Run each record
                        Do While objDataReader.Read

                            lngCount = lngCount + 1

                            'Add record to listview
                            itemX = lvw.Items.Add(objDataReader("Date"))
                            If Not IsDBNull(objDataReader("Name")) Then
                                itemX.SubItems.Add(objDataReader("Name"))
                            Else
                                itemX.SubItems.Add("")
                            End If
                            ' Location and Country use ToString, which turns a null column into an
                            ' empty subitem without a separate DBNull test.
                            itemX.SubItems.Add(objDataReader("Location").ToString)

                            If Not IsDBNull(objDataReader("Distance")) Then
                                itemX.SubItems.Add(objDataReader("Distance"))
                            Else
                                itemX.SubItems.Add("")
                            End If
                            If Not IsDBNull(objDataReader("Time")) Then
                                itemX.SubItems.Add(FormatSecondsToTime(objDataReader("Time")))
                            Else
                                itemX.SubItems.Add("")
                            End If
                            ' Pace needs both values, so a missing time or distance adds an empty
                            ' cell that keeps the later columns aligned.
                            If Not IsDBNull(objDataReader("Time")) AndAlso Not IsDBNull(objDataReader("Distance")) Then
                                itemX.SubItems.Add(FormatSpeedToPace(objDataReader("Time"), objDataReader("Distance")))
                            Else
                                itemX.SubItems.Add("")
                            End If
                            itemX.SubItems.Add(objDataReader("Country").ToString)

                        Loop

                    End If
                    objDataReader.Close()
                End If

                objCommand.Dispose()

                objConn.Close()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListPrestation")

        End Try

        ' Runs even after an error, so the status bar reports however many rows were added with
        ' the st. suffix, and the fifth panel is cleared.
        ssMain.Items(2).Text = lvw.Items.Count.ToString & " st."
        ssMain.Items(4).Text = ""

        ' Dispose sits after the Try, so the connection is released whether or not Open or the
        ' query failed.
        objConn.Dispose()

    End Sub

#End Region

End Class
