' Fills the main form's list views from the running database over OLE DB: a filtered list of runs
' with totals and averages, the shoes with their accumulated kilometres, and two trophy lists of
' marathon races. Each list method opens its own connection from the passed string, clears the
' target ListView, reads rows into items whose first column is the date or description, and then
' writes counts or distances to the status strip slots 2 and 4. ListRuns also turns the Print and
' Preview toolbar buttons on or off to match its result. ResizeMe lays out tabs, lists and chart
' from the form size, SetPrinterSettings prepares A4 page settings, and TableExists checks the
' schema for a table by name.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Miscellaneous module level variables"
    ''' <summary>
    ''' ListShoes sets this flag while it fills the shoe list and clears it at the end of the branch
    ''' that has a connection string.
    ''' </summary>
    Private bListShoes As Boolean
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' ResizeMe subtracts this label's height when it sizes lvwMain.
    ''' </summary>
    Friend WithEvents lblType As Label

    ''' <summary>
    ''' strTimeMax is read as "hh:mm:ss" by fixed positions. iRace 0, 1 or 2 picks normal, race or
    ''' virtual race, and any other value lists all runs. iShoes is one-based into arrShoes, with 0
    ''' meaning any shoe. intIndex 0 to 12 limits the result to the first 5 to 300 rows in date
    ''' order, and any other value returns all rows.
    ''' </summary>
    Public Sub ListRuns(strConn As String, ByRef lvw As ListView, iRace As Integer, strYear As String, sName As String, sDistanceMin As String, sDistanceMax As String, iShoes As Integer, strTimeMax As String, Optional strSortOrder As String = "DESC", Optional intIndex As Integer = -1, Optional bolHideVirtual As Boolean = False)

        ' The sum of all positive times, in seconds, used for the time per run in the average
        ' line.
        Dim iTotalTime As Integer
        ' The distance total counts only runs that have both a time and a distance, so the pace
        ' and average match the timed runs alone.
        Dim lTimedDistance As Integer
        ' The distance total over every listed row that has a distance, timed or not. It is shown
        ' in the status strip.
        Dim iTotalDist As Integer
        Dim lTimedRunCount As Integer
        Dim i As Integer

        'Check for correct input string.
        If Len(strConn) = 0 Then Exit Sub

        Dim cn As New System.Data.OleDb.OleDbConnection()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        Dim iHours As Integer = 0
        Dim iMinutes As Integer = 0
        Dim iSeconds As Integer = 0
        Dim iTimeMax As Integer = 0
        Dim sWhere As String = "1 = 1"
        Dim strTop As String = "*"

        'Clear listview.
        lvw.Items.Clear()

        'Get time.
        If IsNumeric(Strings.Left(strTimeMax, 2)) Then
            ' Hours come from the first two characters. For "01:05:30" this gives 1, minutes from
            ' position 4 give 5, and seconds from position 7 give 30, so iTimeMax is 3600 + 300 +
            ' 30 = 3930. Any part that is not numeric counts as 0.
            iHours = CInt(Strings.Left(strTimeMax, 2))
        End If
        If IsNumeric(Mid(strTimeMax, 4, 2)) Then
            iMinutes = CInt(Mid(strTimeMax, 4, 2))
        End If
        ' Seconds are only read when the string is longer than "hh:mm:", so "01:05" means 3900
        ' seconds.
        If Len(strTimeMax) > 6 Then
            If IsNumeric(Mid(strTimeMax, 7)) Then
                iSeconds = CInt(Mid(strTimeMax, 7))
            End If
        End If
        iTimeMax = (iHours * 3600) + (iMinutes * 60) + iSeconds

        'Build WHERE clause.
        sWhere = "1 = 1"
        ' A time limit of zero, whether empty or unparsable, adds no time filter at all.
        If iTimeMax > 0 Then
            sWhere = sWhere & " AND [Time] <= " & iTimeMax
        End If
        Select Case iRace
            Case 0
                'No race.
                sWhere = sWhere & " AND Race = False"
            Case 1
                'Race only.
                sWhere = sWhere & " AND Race = True"
            Case 2
                'Virtual race only.
                sWhere = sWhere & " AND VirtualRace = True"
            Case Else
                'All runs.
        End Select
        If Len(strYear) > 0 Then
            If IsNumeric(strYear) Then
                sWhere = sWhere & " AND YEAR([Date]) = " & strYear
            End If
        End If
        If Len(sName) > 0 Then
            ' The name filter is the only one passed as a parameter. Its value is wrapped in %
            ' signs where the command is built, so it matches anywhere in the name.
            sWhere = sWhere & " AND [Name] LIKE ?"
        End If
        If Len(sDistanceMin) > 0 Then
            If IsNumeric(sDistanceMin) Then
                sWhere = sWhere & " AND Distance >= " & sDistanceMin
            End If
        End If
        If Len(sDistanceMax) > 0 Then
            If IsNumeric(sDistanceMax) Then
                sWhere = sWhere & " AND Distance <= " & sDistanceMax
            End If
        End If
        If iShoes > 0 Then
            ' arrShoes is zero-based while iShoes counts from 1, so index 1 filters on the first
            ' stored shoe ID.
            sWhere = sWhere & " AND Shoes = " & arrShoes(iShoes - 1)
        End If
        If bolHideVirtual Then
            ' A null VirtualRace is treated the same as False, so older rows without the flag stay
            ' visible.
            sWhere = sWhere & " AND (VirtualRace = False OR VirtualRace IS NULL)"
        End If
        If intIndex <> -1 Then
            Select Case intIndex
                Case 0 ' Top 5.
                    ' With a TOP limit the select list names exactly the columns the reader loop
                    ' uses. Each TOP n works on the ORDER BY [Date] order, so "DESC" gives the n
                    ' newest runs.
                    strTop = "TOP 5 ID, [Date], [Name], [Time], Location, Distance"
                Case 1 ' Top 10.
                    strTop = "TOP 10 ID, [Date], [Name], [Time], Location, Distance"
                Case 2 ' Top 15.
                    strTop = "TOP 15 ID, [Date], [Name], [Time], Location, Distance"
                Case 3 ' Top 20.
                    strTop = "TOP 20 ID, [Date], [Name], [Time], Location, Distance"
                Case 4 ' Top 25.
                    strTop = "TOP 25 ID, [Date], [Name], [Time], Location, Distance"
                Case 5 ' Top 35.
                    strTop = "TOP 35 ID, [Date], [Name], [Time], Location, Distance"
                Case 6 ' Top 50.
                    strTop = "TOP 50 ID, [Date], [Name], [Time], Location, Distance"
                Case 7 ' Top 75.
                    strTop = "TOP 75 ID, [Date], [Name], [Time], Location, Distance"
                Case 8 ' Top 100.
                    strTop = "TOP 100 ID, [Date], [Name], [Time], Location, Distance"
                Case 9 ' Top 150.
                    strTop = "TOP 150 ID, [Date], [Name], [Time], Location, Distance"
                Case 10 ' Top 200.
                    strTop = "TOP 200 ID, [Date], [Name], [Time], Location, Distance"
                Case 11 ' Top 250.
                    strTop = "TOP 250 ID, [Date], [Name], [Time], Location, Distance"
                Case 12 ' Top 300.
                    strTop = "TOP 300 ID, [Date], [Name], [Time], Location, Distance"
                Case Else 'All
            End Select
        End If

        cn.ConnectionString = strConn
        cn.Open()

        If cn.State = ConnectionState.Open Then

            cmd = New OleDbCommand

            With cmd
                .Connection = cn
                ' The sort direction is appended as given, so strSortOrder must be "ASC" or
                ' "DESC".
                .CommandText = "SELECT " & strTop & " FROM Running WHERE " & sWhere & " ORDER BY [Date] " & strSortOrder
                If Len(sName) > 0 Then .Parameters.AddWithValue("@Name", "%" & sName & "%")
                dr = .ExecuteReader()
            End With

            ' i tracks the index of the item just added, which works because the list was cleared
            ' before the loop.
            i = 0

            If Not dr.IsClosed Then
                Do While dr.Read()
                    ' Each row gets the date as its text and the record ID in Tag. The loop then
                    ' adds exactly five sub-items: name, location, distance, time and pace, with
                    ' blanks filling the last two when they are missing.
                    lvw.Items.Add(FormatDateTime(CDate(dr("Date").ToString), DateFormat.ShortDate))
                    lvw.Items(i).Tag = dr("ID").ToString
                    lvw.Items(i).SubItems.Add(dr("Name").ToString)
                    lvw.Items(i).SubItems.Add(dr("Location").ToString)
                    lvw.Items(i).SubItems.Add(dr("Distance").ToString)
                    If Not IsDBNull(dr("Distance")) Then
                        ' Distance counts toward the status total even when the run has no time.
                        iTotalDist = iTotalDist + dr("Distance")
                    End If
                    If Not IsDBNull(dr("Time")) Then
                        ' A time of zero is treated like a missing time: both the time and pace
                        ' columns stay blank and the run is left out of every timed total.
                        If dr("Time") > 0 Then
                            iTotalTime = iTotalTime + dr("Time")
                            lvw.Items(i).SubItems.Add(FormatSecondsToTime(dr("Time")))
                            If Not IsDBNull(dr("Distance")) Then
                                lvw.Items(i).SubItems.Add(FormatSpeedToPace(dr("Time"), dr("Distance")))
                                ' Only runs with both a time above zero and a distance add to
                                ' these two totals.
                                lTimedDistance = lTimedDistance + dr("Distance")
                                lTimedRunCount = lTimedRunCount + 1
                            Else
                                ' A run with a time but no distance still shows its time and adds
                                ' to iTotalTime, but it gets no pace and is not counted in
                                ' lTimedRunCount.
                                lvw.Items(i).SubItems.Add("")
                            End If
                        Else
                            lvw.Items(i).SubItems.Add("")
                            lvw.Items(i).SubItems.Add("")
                        End If
                    Else
                        lvw.Items(i).SubItems.Add("")
                        lvw.Items(i).SubItems.Add("")
                    End If
                    i = i + 1
                Loop
                dr.Close()
            End If

            'Display first item in listview as selected item.
            If lvw.Items.Count > 0 Then
                If i > 0 Then
                    ' The list was cleared at the start, so a non-empty list here always means i >
                    ' 0 and the first row gets selected.
                    lvw.Items(0).Selected = True
                Else
                    lvw.Items(0).Selected = False
                End If
            End If

            cn.Close()
            cmd.Dispose()
        End If

        cn.Dispose()

        ' The average line follows the list: with no run that has both a time and a distance it is empty.
        lblStats.Text = ""
        ' With no timed run, the division by lTimedRunCount below is skipped and the average line
        ' stays empty.
        If lTimedRunCount > 0 Then
            Try
                'Stats.
                If lTimedDistance >= 1000 Then ' Only compute stats if total distance is atleast 1000 meters.
                    ' The average distance per run is in kilometres to one decimal. For example, 3
                    ' timed runs over 30000 m give 30000 / 3000 = 10.0. The time per run is the
                    ' total seconds divided by the same count, e.g. 9300 / 3 = 3100 s.
                    Dim kmPerRun As Decimal = Math.Round(CDec(lTimedDistance / (1000 * lTimedRunCount)), 1)
                    Dim strTimePerRun As String = FormatSecondsToTime(iTotalTime / lTimedRunCount)
                    ' The pace over all listed runs, e.g. 9300 s over 30000 m gives 5:10 min/km.
                    lblStats.Text = "Medel: " & kmPerRun & " km/pass, " & strTimePerRun & "/pass, " & FormatSpeedToPace(iTotalTime, lTimedDistance) & " min/km"
                Else
                    lblStats.Text = ""
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListRuns")
            End Try
        End If

        If lvw.Items.Count > 0 Then
            ' Printing and preview are only possible when the list has rows. Preview always copies
            ' the Print state.
            tsMain.Items("Print").Enabled = True
        Else
            tsMain.Items("Print").Enabled = False
        End If

        tsMain.Items("Preview").Enabled = tsMain.Items("Print").Enabled

        ssMain.Items(2).Text = lvw.Items.Count.ToString & " st."
        ' The distance total is stored in metres, so 42195 shows as 42.195 km, written with the
        ' current culture's decimal separator.
        ssMain.Items(4).Text = (iTotalDist / 1000).ToString & " km"

    End Sub

    ''' <summary>
    ''' Fills lvw with one row per shoe. Each row shows the description, the total kilometres run,
    ''' the latest run date, and a check box that reflects the Active flag. bolShowOnlyActiveShoes
    ''' limits the list to active shoes.
    ''' </summary>
    Public Sub ListShoes(sConn As String, ByRef lvw As ListView, bolShowOnlyActiveShoes As Boolean)
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim i As Integer
        Dim where As String = " WHERE 1 = 1"

        ' The flag is raised before the list is cleared and the check boxes are set, and it is
        ' lowered only after filling is done.
        bListShoes = True

        If bolShowOnlyActiveShoes Then where = " WHERE s.Active = True"

        lvw.Items.Clear()

        If Len(sConn) = 0 Then
            'Do nothing
        Else

            cn.ConnectionString = sConn
            cn.Open()

            If cn.State = ConnectionState.Open Then
                'Connection open.
                cmd = New OleDbCommand
                With cmd
                    .Connection = cn
                    ' The LEFT JOIN keeps shoes that have no runs, with a null km and LatestDate.
                    ' km is the summed distance in metres divided by 1000 and rounded to one
                    ' decimal, e.g. 123456 m gives 123.5.
                    .CommandText = "SELECT s.ID, s.Description, s.Active, ROUND(SUM(r.Distance) / 1000, 1) AS km, MAX(r.Date) AS LatestDate FROM Shoes s LEFT JOIN Running r ON s.ID = r.Shoes" & where & " GROUP BY s.ID, s.Description, s.Active ORDER BY s.Description"
                    Try
                        dr = .ExecuteReader()
                        i = 0

                        If Not dr.IsClosed Then
                            If dr.HasRows Then
                                Do While dr.Read()
                                    lvw.Items.Add(dr("Description"))
                                    lvw.Items(i).Tag = dr("ID").ToString
                                    ' A null km from an unused shoe turns into an empty string
                                    ' through ToString.
                                    lvw.Items(i).SubItems.Add(dr("km").ToString)
                                    If Not IsDBNull(dr("LatestDate")) Then
                                        lvw.Items(i).SubItems.Add(dr("LatestDate"))
                                    Else
                                        lvw.Items(i).SubItems.Add("")
                                    End If
                                    ' The check box mirrors the Active column.
                                    lvw.Items(i).Checked = dr("Active")
                                    i = i + 1
                                Loop
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListShoes")
                    End Try
                    'Display first item in listview as selected item.
                    If lvw.Items.Count > 0 Then
                        If i > 0 Then
                            lvw.Items(0).Selected = True
                        Else
                            lvw.Items(0).Selected = False
                        End If
                    End If
                End With

                cmd.Dispose()
                cn.Close()
            End If

            cn.Dispose()

            ' The shoe count is written to the status strip only while the tab at index 3 is
            ' selected.
            If tabMain.SelectedIndex = 3 Then
                ssMain.Items(2).Text = lvw.Items.Count.ToString
            End If

            bListShoes = False

        End If

    End Sub

    ''' <summary>
    ''' Lists up to 25 races of at least 42195 m, one for each distinct European country. The first
    ''' row read for a country wins, and the query has no ORDER BY, so which row that is depends on
    ''' the order the provider returns.
    ''' </summary>
    Private Sub ListSvettdroppen(strConn As String, ByRef lvw As ListView, Optional bolHideVirtual As Boolean = False)

        'Check for correct input string.
        If Len(strConn) = 0 Then Exit Sub

        'Clear listview.
        lvw.Items.Clear()

        Dim cn As New System.Data.OleDb.OleDbConnection()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        ' This holds the countries already listed. It starts as Nothing, grows by one with each
        ' new country, and iIndex holds its length.
        Dim sCountry() As String = Nothing

        cn.ConnectionString = strConn

        Try
            cn.Open()

            If cn.State = ConnectionState.Open Then
                cmd = New OleDbCommand
                With cmd
                    Dim bolValid As Boolean
                    Dim iIndex As Integer

                    .Connection = cn

                    Dim where As String = " Distance >= 42195 AND Race = True"

                    If bolHideVirtual Then where = where & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                    .CommandText = "SELECT * FROM Running WHERE" & where
                    dr = .ExecuteReader()

                    If Not dr.IsClosed Then
                        If dr.HasRows Then
                            iIndex = 0
                            Do While dr.Read()
                                bolValid = False
                                ' A row only becomes a list item if its country is set, European,
                                ' and not already in sCountry. Every other row is skipped.
                                If Not IsDBNull(dr("Country")) Then
                                    If IsEuropeanCountry(dr("Country")) Then
                                        ' Country is in Europe
                                        ' Check if country already exists in array.
                                        If Not ExistsInSvettdroppenArray(sCountry, dr("Country")) Then
                                            ' Country does not exist in array.
                                            ' Add it.
                                            ReDim Preserve sCountry(iIndex)
                                            sCountry(iIndex) = dr("Country")
                                            iIndex = iIndex + 1
                                            bolValid = True
                                        End If
                                    Else
                                        bolValid = False
                                    End If
                                Else
                                    bolValid = False
                                End If

                                If bolValid Then

                                    ' Create a new ListView row for each valid country found

                                    With CType(lvw.Items.Add(dr("Date")), ListViewItem)
                                        ' Add row data
                                        If Not IsDBNull(dr("Name")) Then
                                            .SubItems.Add(dr("Name"))
                                        Else
                                            .SubItems.Add("")
                                        End If
                                        .SubItems.Add(dr("Location").ToString)
                                        If Not IsDBNull(dr("Distance")) Then
                                            .SubItems.Add(dr("Distance"))
                                        Else
                                            .SubItems.Add("")
                                        End If
                                        If Not IsDBNull(dr("Time")) Then
                                            .SubItems.Add(FormatSecondsToTime(dr("Time")))
                                        Else
                                            .SubItems.Add("")
                                        End If
                                        If Not IsDBNull(dr("Time")) AndAlso Not IsDBNull(dr("Distance")) Then
                                            .SubItems.Add(FormatSpeedToPace(dr("Time"), dr("Distance")))
                                        Else
                                            .SubItems.Add("")
                                        End If
                                        .SubItems.Add(dr("Country"))
                                    End With

                                    ' The loop stops as soon as the 25th country has been added.
                                    If lvw.Items.Count = 25 Then Exit Do
                                End If
                            Loop
                        End If
                        dr.Close()
                    End If
                End With

                cmd.Dispose()
                Erase sCountry

                cn.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListSvettdroppen")
        End Try

        ' Slot 4 is cleared because this list has no distance total.
        ssMain.Items(2).Text = lvw.Items.Count.ToString & " st."
        ssMain.Items(4).Text = ""

        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Lists up to 20 marathon races held in the country codes named in the query from the year
    ''' 2000 on. It builds two deduplicated lists from the same rows and shows whichever one is
    ''' longer.
    ''' </summary>
    Private Sub ListVikingTrophy(strConn As String, ByRef lvw As ListView, Optional bolHideVirtual As Boolean = False)

        'Check for correct input string.
        If Len(strConn) = 0 Then Exit Sub

        'Clear listview.
        lvw.Items.Clear()

        Dim cn As New System.Data.OleDb.OleDbConnection()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        ' VT keeps one entry for each location and organizer pair, and only for rows where both
        ' are present. VT2 keeps one entry for each location, whether or not the row has an
        ' organizer.
        Dim VT() As VIKING_TROPHY = Nothing
        Dim VT2() As VIKING_TROPHY = Nothing

        cn.ConnectionString = strConn

        Try
            cn.Open()

            If cn.State = ConnectionState.Open Then
                cmd = New OleDbCommand
                With cmd
                    Dim iIndex As Integer
                    Dim iIndex2 As Integer
                    Dim where As String
                    .Connection = cn
                    where = " Distance >= 42195 AND Race = True AND (Country = 'Sverige' OR Country = 'S') AND YEAR([Date]) >= 2000"
                    If bolHideVirtual Then where = where & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                    .CommandText = "SELECT * FROM Running WHERE" & where
                    dr = .ExecuteReader()

                    If Not dr.IsClosed Then
                        If dr.HasRows Then
                            iIndex = 0
                            iIndex2 = 0
                            Do While dr.Read()
                                ' VT2 records the first row seen for each location. Its organizer
                                ' is left empty when the row has none.
                                If Not IsDBNull(dr("Location")) Then
                                    ' Check if location already exists in array.
                                    If Not ExistsInVikingTrophyArray2(VT2, dr("Location")) Then
                                        ' Location does not exist in array..
                                        ' Add it.
                                        ReDim Preserve VT2(iIndex2)
                                        VT2(iIndex2).strLocation = dr("Location")
                                        If Not IsDBNull(dr("Organizer")) Then VT2(iIndex2).strOrganizer = dr("Organizer")
                                        VT2(iIndex2).strDate = dr("Date")
                                        If Not IsDBNull(dr("Name")) Then VT2(iIndex2).strName = dr("Name")
                                        If Not IsDBNull(dr("Distance")) Then VT2(iIndex2).strDistance = dr("Distance")
                                        If Not IsDBNull(dr("Time")) Then VT2(iIndex2).strTime = FormatSecondsToTime(dr("Time"))
                                        If Not IsDBNull(dr("Time")) AndAlso Not IsDBNull(dr("Distance")) Then VT2(iIndex2).strPace = FormatSpeedToPace(dr("Time"), dr("Distance"))
                                        iIndex2 = iIndex2 + 1
                                    End If
                                End If
                                ' A location reached under two organizers gives two VT entries but
                                ' only one VT2 entry.
                                If Not IsDBNull(dr("Location")) AndAlso Not IsDBNull(dr("Organizer")) Then
                                    If Not ExistsInVikingTrophyArray(VT, dr("Location"), dr("Organizer")) Then
                                        ' Location does not exist in array..
                                        ' Add it.
                                        ReDim Preserve VT(iIndex)
                                        VT(iIndex).strLocation = dr("Location")
                                        VT(iIndex).strOrganizer = dr("Organizer")
                                        VT(iIndex).strDate = dr("Date")
                                        If Not IsDBNull(dr("Name")) Then VT(iIndex).strName = dr("Name")
                                        If Not IsDBNull(dr("Distance")) Then VT(iIndex).strDistance = dr("Distance")
                                        If Not IsDBNull(dr("Time")) Then VT(iIndex).strTime = FormatSecondsToTime(dr("Time"))
                                        If Not IsDBNull(dr("Time")) AndAlso Not IsDBNull(dr("Distance")) Then VT(iIndex).strPace = FormatSpeedToPace(dr("Time"), dr("Distance"))
                                        iIndex = iIndex + 1
                                    End If
                                End If
                            Loop
                        End If
                        dr.Close()
                    End If

                End With

                cmd.Dispose()

                cn.Close()

                Dim iCount1 As Integer = 0
                Dim iCount2 As Integer = 0

                ' The two counts decide which list is shown.
                If ArrayIsNotEmpty(VT) Then
                    iCount1 = VT.Length
                End If

                If Not IsNothing(VT2) Then
                    iCount2 = VT2.Length
                End If

                ' The list with more entries wins, and a tie goes to VT when it has any entries.
                ' For example, location A run under organizers X and Y, plus location B under X,
                ' gives VT 3 entries and VT2 2 entries, so VT is shown.
                If iCount1 >= iCount2 AndAlso iCount1 > 0 Then
                    For Each tvt As VIKING_TROPHY In VT
                        With lvw.Items.Add(tvt.strDate)
                            .SubItems.Add(tvt.strName)
                            .SubItems.Add(tvt.strLocation)
                            .SubItems.Add(tvt.strDistance)
                            .SubItems.Add(tvt.strTime)
                            .SubItems.Add(tvt.strPace)
                            .SubItems.Add(tvt.strOrganizer)
                        End With
                        ' Output stops at 20 rows.
                        If lvw.Items.Count = 20 Then Exit For
                    Next
                Else
                    If iCount2 > 0 Then
                        For Each tvt As VIKING_TROPHY In VT2
                            With lvw.Items.Add(tvt.strDate)
                                .SubItems.Add(tvt.strName)
                                .SubItems.Add(tvt.strLocation)
                                .SubItems.Add(tvt.strDistance)
                                .SubItems.Add(tvt.strTime)
                                .SubItems.Add(tvt.strPace)
                                .SubItems.Add(tvt.strOrganizer)
                            End With
                            If lvw.Items.Count = 20 Then Exit For
                        Next
                    End If
                End If

                Erase VT
                Erase VT2
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListVikingTrophy")
        End Try

        ssMain.Items(2).Text = lvw.Items.Count.ToString & " st."
        ssMain.Items(4).Text = ""

        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Derives control sizes from the form size with fixed pixel offsets. For example, a form 600
    ''' high with a 25-pixel toolbar and a 22-pixel status strip gives tabMain 600 - 25 - 22 - 66 =
    ''' 487.
    ''' </summary>
    Private Sub ResizeMe()
        tabMain.Height = Me.Height - tsMain.Height - ssMain.Height - 66
        tabMain.Width = Me.Width - 22

        ' The run list height leaves room for the race combo, the type label and the statistics
        ' label stacked with it.
        lvwMain.Height = tabMain.Height - cboListRace.Height - lblType.Height - lblStats.Height - 48
        lvwMain.Width = tabMain.Width - 14

        ' The name and location columns are each set to 20% of the list width, e.g. 160 pixels on
        ' an 800-pixel list. This only happens once the form is visible.
        If Me.Visible Then
            lvwMain.Columns(1).Width = Me.lvwMain.Width * 0.2
            lvwMain.Columns(2).Width = Me.lvwMain.Width * 0.2
        End If

        chtStats.Height = tabMain.Height - 66
        chtStats.Width = tabMain.Width - 10

        gb1.Width = tabMain.Width - 16
        ' All four group boxes share the width of the first one.
        gb2.Width = gb1.Width
        gb3.Width = gb2.Width
        gb4.Width = gb3.Width

        txtDescription.Height = tabMain.Height - 52
        ' The link label sits 2 pixels below the description box, so the box height has to be set
        ' before this line.
        llUrl.Top = txtDescription.Top + txtDescription.Height + 2
        txtDescription.Width = sc.Panel2.Width - 4
        llUrl.Width = txtDescription.Width

        lvwShoes.Width = Me.Width - 40
        lvwShoes.Height = tabMain.Height - chkShowOnlyActiveShoes.Height - 48

        scDecorations.Height = Me.Height - 200

    End Sub

    ''' <summary>
    ''' Replaces the document's default page settings with A4 and equal margins. PaperSize and
    ''' Margins use hundredths of an inch, so 827 by 1169 is 8.27 by 11.69 inches and each margin is
    ''' 0.98 inch. The orientation follows bolLandscape.
    ''' </summary>
    Private Sub SetPrinterSettings(ByRef pdoc As PrintDocument, bolLandscape As Boolean)

        'Page setup.
        Dim ps As New PageSettings()
        ps.PaperSize = New PaperSize("A4", 827, 1169)
        ps.Margins.Top = 98
        ps.Margins.Left = 98
        ps.Margins.Bottom = 98
        ps.Margins.Right = 98
        ps.Landscape = bolLandscape
        pdoc.DefaultPageSettings = ps

    End Sub

    ''' <summary>
    ''' Returns False only when the schema query succeeds and finds no table with that name. The
    ''' result starts as True, so if the connection does not reach the Open state, the function
    ''' reports True.
    ''' </summary>
    Private Function TableExists(sConn As String, sTable As String) As Boolean

        Dim cn As New OleDbConnection()
        Dim dt As New DataTable()
        ' The OLE DB "Tables" restrictions hold catalog, schema, table name and table type, in
        ' that order. Only the name at index 2 is set, so a table of any type and schema matches.
        Dim Restrictions(3) As String

        TableExists = True

        Restrictions(2) = sTable

        cn.ConnectionString = sConn
        cn.Open()

        If cn.State = ConnectionState.Open Then
            dt = cn.GetSchema("Tables", Restrictions)

            If dt.Rows.Count = 0 Then TableExists = False
            dt.Dispose()
            cn.Close()
        End If

        cn.Dispose()
        Erase Restrictions

    End Function

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are only disposed on an explicit Dispose call, and the base form is
            ' disposed in every case through Finally.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
