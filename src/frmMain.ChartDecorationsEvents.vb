' Reads a running log from a database over OLE DB and puts the results into the form's controls.
' It draws distance charts by month or by year, sets earned or not-earned images on a badge list,
' loads a calendar event's text and link, and formats a year-and-month string as a label. Each
' data method takes a connection string, returns at once if it is empty, opens its own connection,
' runs its queries and then closes and disposes the connection. Errors raised while querying or
' binding go to a message box. No state is shared between the methods except the form controls
' they read and write: chtStats, cboChartYear, cboChartYearPrev, rbMale and rbFemale.
Imports System.Data.OleDb
Imports System
Imports System.Drawing.Drawing2D
Imports System.Xml.XPath
Imports System.Globalization
Imports System.ComponentModel
Imports System.Collections.Generic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills chtStats with kilometres per month of strYear when iGroup is 0, adding strYearPrev as
    ''' a second series, or with kilometres per calendar year when iGroup is 1. iRace 0 filters on
    ''' Race = False and iRace 1 on Race = True. Any other iRace leaves the filter "1 = 1", which
    ''' matches every row.
    ''' </summary>
    Private Sub GetChart(ByVal strConn As String, ByVal iGroup As Integer, ByVal iRace As Integer, ByVal strYear As String, ByVal strYearPrev As String)
        If Len(strConn) = 0 Then Exit Sub
        Dim cn_Local As New OleDbConnection
        Dim strWhere As String = "1 = 1"

        ' The iGroup 0 queries join Running under the alias r, so their filter must name r.Race.
        ' The iGroup 1 query reads Running unaliased.
        Select Case iRace
            Case 0
                'All runs
                Select Case iGroup
                    Case 0
                        strWhere = "r.Race = False"
                    Case 1
                        strWhere = "Race = False"
                End Select
            Case 1
                'Just Races
                Select Case iGroup
                    Case 0
                        strWhere = "r.Race = True"
                    Case 1
                        strWhere = "Race = True"
                End Select
        End Select

        cn_Local.ConnectionString = strConn
        ' Open sits outside the Try, so an exception from it reaches the caller instead of the
        ' message box.
        cn_Local.Open()

        ' Every query in this method is skipped unless the connection opened.
        If cn_Local.State = ConnectionState.Open Then
            Dim cmdc_Local As New OleDbCommand
            Dim cmdp_Local As New OleDbCommand
            cmdc_Local.Connection = cn_Local
            cmdp_Local.Connection = cn_Local

            Dim sqlMonthsCurrent As String = ""
            Dim sqlMonthsPrevious As String = ""
            Dim dr_Local, drPrev_Local As OleDbDataReader

            ' The month list is a derived table of twelve first-of-month literals; for example,
            ' strYear "2023" gives '2023-01-01' through '2023-12-01', with a leading zero for
            ' months under 10. Each SELECT reads FROM Running and UNION drops duplicates, so every
            ' month appears once as long as Running has a row. An empty table gives an empty list.
            If IsNumeric(strYear) Then
                For i = 1 To 12
                    If i = 1 Then
                        sqlMonthsCurrent = "SELECT '" & strYear & "-0" & i & "-01' AS merge_date FROM Running "
                        ' The previous-year list is built in step with the current one, but only
                        ' when strYearPrev is numeric. Otherwise it stays empty and no
                        ' previous-year query is set below.
                        If IsNumeric(strYearPrev) Then
                            sqlMonthsPrevious = "SELECT '" & strYearPrev & "-0" & i & "-01' AS merge_date FROM Running "
                        End If
                    Else
                        If i < 10 Then
                            sqlMonthsCurrent = sqlMonthsCurrent & "UNION SELECT '" & strYear & "-0" & i & "-01' AS merge_date FROM Running "
                            If IsNumeric(strYearPrev) Then
                                sqlMonthsPrevious = sqlMonthsPrevious & "UNION SELECT '" & strYearPrev & "-0" & i & "-01' AS merge_date FROM Running "
                            End If
                        Else
                            sqlMonthsCurrent = sqlMonthsCurrent & "UNION SELECT '" & strYear & "-" & i & "-01' AS merge_date FROM Running "
                            If IsNumeric(strYearPrev) Then
                                sqlMonthsPrevious = sqlMonthsPrevious & "UNION SELECT '" & strYearPrev & "-" & i & "-01' AS merge_date FROM Running "
                            End If
                        End If
                    End If
                Next
            Else
                ' A non-numeric year gives a month list with no rows, so the chart query returns
                ' nothing instead of failing.
                sqlMonthsCurrent = "SELECT Date AS merge_date FROM Running WHERE 1 = 2"
            End If

            Select Case iGroup
                Case 0
                    cboChartYear.Visible = True
                    ' Distance is divided by 1000 to give km, so 42195 becomes 42.195. A month
                    ' with no joined run has a null Distance, which counts as 0. Grouping by
                    ' merge_date gives one row per month. The type filter is part of the join,
                    ' so a month with no run of the type is kept as well.
                    cmdc_Local.CommandText = "SELECT Switch(MONTH(m.merge_date) = 1, 'Januari', MONTH(m.merge_date) = 2, 'Februari', MONTH(m.merge_date) = 3, 'Mars', " &
                        "MONTH(m.merge_date) = 4, 'April', MONTH(m.merge_date) = 5, 'Maj', MONTH(m.merge_date) = 6, 'Juni', " &
                        "MONTH(m.merge_date) = 7, 'Juli', MONTH(m.merge_date) = 8, 'Augusti', MONTH(m.merge_date) = 9, 'September', " &
                        "MONTH(m.merge_date) = 10, 'Oktober', MONTH(m.merge_date) = 11, 'November', MONTH(m.merge_date) = 12, 'December') AS x, " &
                        "SUM(IIF(ISNULL(r.Distance), 0, r.Distance / 1000)) AS y
                FROM (" & sqlMonthsCurrent & ") AS m
                LEFT JOIN Running r ON MONTH(m.merge_date) = MONTH(r.Date) AND YEAR(m.merge_date) = YEAR(r.Date) AND " & strWhere & " GROUP BY m.merge_date"

                    ' This query has the same shape as the current-year one but reads the previous
                    ' year's month list, so both readers give one row per month under the same
                    ' Swedish month names.
                    If IsNumeric(strYearPrev) Then
                        cmdp_Local.CommandText = "SELECT Switch(MONTH(m.merge_date) = 1, 'Januari', MONTH(m.merge_date) = 2, 'Februari', MONTH(m.merge_date) = 3, 'Mars', " &
                            "MONTH(m.merge_date) = 4, 'April', MONTH(m.merge_date) = 5, 'Maj', MONTH(m.merge_date) = 6, 'Juni', " &
                            "MONTH(m.merge_date) = 7, 'Juli', MONTH(m.merge_date) = 8, 'Augusti', MONTH(m.merge_date) = 9, 'September', " &
                            "MONTH(m.merge_date) = 10, 'Oktober', MONTH(m.merge_date) = 11, 'November', MONTH(m.merge_date) = 12, 'December') AS x, " &
                            "SUM(IIF(ISNULL(r.Distance), 0, r.Distance / 1000)) AS y
                    FROM (" & sqlMonthsPrevious & ") AS m
                    LEFT JOIN Running r ON MONTH(m.merge_date) = MONTH(r.Date) AND YEAR(m.merge_date) = YEAR(r.Date) AND " & strWhere & " GROUP BY m.merge_date"
                    End If
                Case 1
                    cboChartYear.Visible = False
                    ' x is the calendar year and y is total kilometres, since SUM skips null
                    ' distances. For example, runs of 10000 and 21097.5 give 31.0975. The DATEDIFF
                    ' column serves only as a grouping key and is never bound to the chart.
                    cmdc_Local.CommandText = "SELECT DATEDIFF('yyyy', 0, Date), YEAR(Date) AS x, SUM(Distance) / 1000 As y FROM " &
                            "Running WHERE " & strWhere & " GROUP BY DATEDIFF('yyyy', 0, Date), YEAR(Date)"
                    ' No earlier year to compare with here: cmdp_Local has no query in this view.
                    strYearPrev = ""
            End Select

            ' drPrev_Local stays Nothing unless a previous-year reader is opened on the next
            ' lines.
            drPrev_Local = Nothing

            Try
                dr_Local = cmdc_Local.ExecuteReader
                ' Both readers stay open together on one connection until the binding below has
                ' consumed them.
                If IsNumeric(strYearPrev) Then drPrev_Local = cmdp_Local.ExecuteReader

                ' Dropping any second series first leaves exactly one series before the branch, so
                ' a comparison adds exactly one and a single-year view keeps only series 0.
                If chtStats.Series.Count > 1 Then chtStats.Series.Remove(chtStats.Series(1))

                ' In a comparison, series 0 takes the previous year and the new series 1 takes the
                ' current year. Both legends come from the two year combo boxes' text.
                If Len(strYearPrev) > 0 Then
                    chtStats.Series.Add(cboChartYear.Text & " (km)")
                    chtStats.Series(0).LegendText = cboChartYearPrev.Text & " (km)"
                    chtStats.Series(1).LegendText = cboChartYear.Text & " (km)"
                    chtStats.Series(0).Points.DataBindXY(drPrev_Local, "x", drPrev_Local, "y")
                    chtStats.Series(1).Points.DataBindXY(dr_Local, "x", dr_Local, "y")
                Else
                    ' In the per-year view cboChartYear is hidden, yet its text still names the
                    ' single series.
                    chtStats.Series(0).LegendText = cboChartYear.Text & " (km)"
                    chtStats.Series(0).Points.DataBindXY(dr_Local, "x", dr_Local, "y")
                End If

                If Not dr_Local.IsClosed = True Then dr_Local.Close()

            Catch ex As Exception
                ' This also catches an empty CommandText, which ADO.NET refuses to execute, when
                ' iGroup is neither 0 nor 1. After the message the method still releases the
                ' commands and the connection.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetChart")
            End Try

            cmdc_Local.Dispose()
            cmdp_Local.Dispose()
            cn_Local.Close()
        End If
        ' Dispose runs whether or not the connection reached the Open state.
        cn_Local.Dispose()
    End Sub

    ''' <summary>
    ''' Sets ImageIndex 8 or 9 on fixed rows of lvw from counts in the log. Rows 0–12 use the number
    ''' of marathon races, row 13 uses distinct Swedish marathon venues since 2000, row 14 uses
    ''' European countries, and rows 15–18 need one fast enough marathon for the chosen sex. lvw
    ''' must already hold at least 15 items; an index past the end throws, which the Try catches,
    ''' and the later steps are then skipped.
    ''' </summary>
    Private Sub GetDecorations(ByVal strConn As String, ByRef lvw As ListView, Optional bolHideVirtual As Boolean = False)
        If Len(strConn) = 0 Then Exit Sub

        ' bolExcludeVirtual is only ever assigned True, so the "bolExcludeVirtual = True Or
        ' bolHideVirtual = True" tests below are always met.
        Dim bolExcludeVirtual As Boolean = True
        Dim cn_Local As New OleDbConnection

        cn_Local.ConnectionString = strConn
        cn_Local.Open()

        If cn_Local.State = ConnectionState.Open Then
            Dim cmdc_Local As New OleDbCommand
            cmdc_Local.Connection = cn_Local

            Try
                'Marathonlöpare
                Dim iTemp As Integer = 0
                ' A marathon is a race row whose Distance is at least 42195, the unit GetChart
                ' divides by 1000 to show km.
                Dim strWhere As String = " Distance >= 42195 AND Race = True"

                If bolHideVirtual Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"
                
                ' Every strWhere here begins with a space because the SQL text ends in "WHERE"
                ' with none.
                cmdc_Local.CommandText = "SELECT COUNT(*) As Antal FROM Running WHERE" & strWhere

                Dim dr_Local As OleDbDataReader
                dr_Local = cmdc_Local.ExecuteReader

                ' If the count is null or no row comes back, items 0–12 keep whatever image they
                ' already had.
                If Not dr_Local.IsClosed = True Then
                    If dr_Local.HasRows Then
                        dr_Local.Read()
                        If Not IsDBNull(dr_Local(0)) Then
                            iTemp = dr_Local(0)

                            ' The tests are strict, so the rows reach image 8 at 5, 10, 15, 20,
                            ' 25, 35, 50, 75, 100, 150, 200, 250 and 300 marathons. For example,
                            ' 37 marathons set 8 on items 0–5 and 9 on items 6–12.
                            If iTemp > 4 Then
                                lvw.Items(0).ImageIndex = 8
                            Else
                                lvw.Items(0).ImageIndex = 9
                            End If
                            If iTemp > 9 Then
                                lvw.Items(1).ImageIndex = 8
                            Else
                                lvw.Items(1).ImageIndex = 9
                            End If
                            If iTemp > 14 Then
                                lvw.Items(2).ImageIndex = 8
                            Else
                                lvw.Items(2).ImageIndex = 9
                            End If
                            If iTemp > 19 Then
                                lvw.Items(3).ImageIndex = 8
                            Else
                                lvw.Items(3).ImageIndex = 9
                            End If
                            If iTemp > 24 Then
                                lvw.Items(4).ImageIndex = 8
                            Else
                                lvw.Items(4).ImageIndex = 9
                            End If
                            If iTemp > 34 Then
                                lvw.Items(5).ImageIndex = 8
                            Else
                                lvw.Items(5).ImageIndex = 9
                            End If
                            If iTemp > 49 Then
                                lvw.Items(6).ImageIndex = 8
                            Else
                                lvw.Items(6).ImageIndex = 9
                            End If
                            If iTemp > 74 Then
                                lvw.Items(7).ImageIndex = 8
                            Else
                                lvw.Items(7).ImageIndex = 9
                            End If
                            If iTemp > 99 Then
                                lvw.Items(8).ImageIndex = 8
                            Else
                                lvw.Items(8).ImageIndex = 9
                            End If
                            If iTemp > 149 Then
                                lvw.Items(9).ImageIndex = 8
                            Else
                                lvw.Items(9).ImageIndex = 9
                            End If
                            If iTemp > 199 Then
                                lvw.Items(10).ImageIndex = 8
                            Else
                                lvw.Items(10).ImageIndex = 9
                            End If
                            If iTemp > 249 Then
                                lvw.Items(11).ImageIndex = 8
                            Else
                                lvw.Items(11).ImageIndex = 9
                            End If
                            If iTemp > 299 Then
                                lvw.Items(12).ImageIndex = 8
                            Else
                                lvw.Items(12).ImageIndex = 9
                            End If
                        End If
                    End If

                    ' The reader must be closed before the same command runs again, because a
                    ' command cannot execute while its reader is still open.
                    dr_Local.Close()
                End If

                'Internationell springare
                iTemp = 0
                ' This counts distinct Location + Organizer strings among marathon races in
                ' "Sverige" or "S" from 2000 on that have an organizer set. One location with two
                ' organizers therefore counts twice.
                strWhere = " Organizer IS NOT NULL AND Distance >= 42195 AND Race = True AND (Country = 'Sverige' OR Country = 'S') AND YEAR([Date]) >= 2000"

                If bolHideVirtual Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                cmdc_Local.CommandText = "SELECT COUNT(*) As Antal FROM (SELECT DISTINCT(Location + Organizer) FROM Running WHERE" & strWhere & ")"

                dr_Local = cmdc_Local.ExecuteReader

                If Not dr_Local.IsClosed = True Then
                    If dr_Local.HasRows Then
                        dr_Local.Read()
                        ' iTemp was reset to 0 above, so a null or missing count is compared as
                        ' zero.
                        If Not IsDBNull(dr_Local(0)) Then iTemp = dr_Local(0)
                    End If

                    dr_Local.Close()
                End If

                Dim iTemp2 As Integer = 0
                strWhere = " Distance >= 42195 AND Race = True AND (Country = 'Sverige' OR Country = 'S') AND YEAR([Date]) >= 2000"

                If bolHideVirtual Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                ' The second count takes distinct locations alone and drops the organizer
                ' condition.
                cmdc_Local.CommandText = "SELECT COUNT(*) As Antal FROM (SELECT DISTINCT(Location) FROM Running WHERE" & strWhere & ")"

                dr_Local = cmdc_Local.ExecuteReader

                If Not dr_Local.IsClosed = True Then
                    If dr_Local.HasRows Then
                        dr_Local.Read()
                        If Not IsDBNull(dr_Local(0)) Then iTemp2 = dr_Local(0)
                    End If

                    dr_Local.Close()
                End If

                ' Either count reaching 20 earns item 13. For example, 18 pairs but 21 locations
                ' still set image 8.
                If iTemp > 19 Or iTemp2 > 19 Then
                    lvw.Items(13).ImageIndex = 8
                Else
                    lvw.Items(13).ImageIndex = 9
                End If

                'Internationell löpare - Länderrekord
                iTemp = 0
                strWhere = " Distance >= 42195 AND Race = True"

                If bolHideVirtual Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                ' One row comes back per distinct country. Counting happens client-side because
                ' only names accepted by IsEuropeanCountry count, and null or empty names are
                ' skipped before that call.
                cmdc_Local.CommandText = "SELECT Country FROM (SELECT DISTINCT(Country) " & _
                                         "FROM Running WHERE" & strWhere & ")"
                dr_Local = cmdc_Local.ExecuteReader

                If Not dr_Local.IsClosed = True Then
                    If dr_Local.HasRows Then
                        While dr_Local.Read()
                            If Not IsDBNull(dr_Local(0)) AndAlso Len(dr_Local(0)) > 0 AndAlso IsEuropeanCountry(dr_Local(0)) Then iTemp = iTemp + 1
                        End While

                        ' At least 25 countries set image 8. Unlike items 0–13, an empty result
                        ' sets 9 explicitly.
                        If iTemp > 24 Then
                            lvw.Items(14).ImageIndex = 8
                        Else
                            lvw.Items(14).ImageIndex = 9
                        End If
                    Else
                        lvw.Items(14).ImageIndex = 9
                    End If

                    dr_Local.Close()
                End If

                'Prestationsmärken
                If rbMale.Checked = True Or rbFemale.Checked = True Then
                    ' The four performance rows are appended only when the list holds exactly the
                    ' 15 base rows, so later calls reuse them. Each gets an empty second column
                    ' that receives the time text. If neither sex is selected, these rows are
                    ' neither added nor updated.
                    If lvw.Items.Count = 15 Then
                        lvw.Items.Add("Prestationsnål")
                        lvw.Items(15).SubItems.Add("")
                        lvw.Items.Add("Prestationsmärke brons")
                        lvw.Items(16).SubItems.Add("")
                        lvw.Items.Add("Prestationsmärke silver")
                        lvw.Items(17).SubItems.Add("")
                        lvw.Items.Add("Prestationsmärke guld")
                        lvw.Items(18).SubItems.Add("")
                    End If

                    ' [Time] is in seconds, as the labels show: 11400 is 3 h 10 min and 12600 is 3
                    ' h 30 min. Virtual races are left out here on every call, since
                    ' bolExcludeVirtual is True.
                    If rbMale.Checked = True Then
                        'Prestationsnål (100 pinnar): Alla bokstavsmärkena.
                        strWhere = " Distance >= 42195 AND Race = True AND [Time] <= 11400"

                        If bolExcludeVirtual = True Or bolHideVirtual = True Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"
                        
                        lvw.Items(15).SubItems(1).Text = "3:10 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE" & strWhere
                    ElseIf rbFemale.Checked = True Then
                        strWhere = " Distance >= 42195 AND Race = True AND [Time] <= 12600"

                        If bolExcludeVirtual = True Or bolHideVirtual = True Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                        lvw.Items(15).SubItems(1).Text = "3:30 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE" & strWhere
                    End If

                    dr_Local = cmdc_Local.ExecuteReader

                    If Not dr_Local.IsClosed = True Then
                        If dr_Local.HasRows Then
                            iTemp = 0
                            dr_Local.Read()
                            If Not IsDBNull(dr_Local(0)) Then iTemp += dr_Local(0)

                            ' One qualifying race is enough. For example, a 3:05 marathon (11100
                            ' seconds) is under the men's 11400 limit and sets image 8 on item 15.
                            If iTemp > 0 Then
                                lvw.Items(15).ImageIndex = 8
                            Else
                                lvw.Items(15).ImageIndex = 9
                            End If
                        Else
                            lvw.Items(15).ImageIndex = 9
                        End If

                        dr_Local.Close()
                    End If

                    ' The bronze limits are 10800 s (3:00) for men and 12000 s (3:20) for women.
                    If rbMale.Checked = True Then
                        'Prestationsmärke brons (50 pinnar): x2-märken klovriket i nummerordning, alla 2x-märken klovriket i nummerordning.
                        strWhere = " Distance >= 42195 AND Race = True AND [Time] <= 10800"

                        If bolExcludeVirtual = True Or bolHideVirtual = True Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                        lvw.Items(16).SubItems(1).Text = "3:00 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE" & strWhere
                    ElseIf rbFemale.Checked = True Then
                        'Eller 4x-märken klovriket i nummerordning.
                        strWhere = " Distance >= 42195 AND Race = True AND [Time] <= 12000"

                        If bolExcludeVirtual = True Or bolHideVirtual = True Then strWhere = strWhere & " AND (VirtualRace IS NULL OR VirtualRace = False)"

                        lvw.Items(16).SubItems(1).Text = "3:20 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE" & strWhere
                    End If

                    dr_Local = cmdc_Local.ExecuteReader

                    If Not dr_Local.IsClosed = True Then
                        If dr_Local.HasRows Then
                            iTemp = 0
                            dr_Local.Read()
                            If Not IsDBNull(dr_Local(0)) Then iTemp += dr_Local(0)

                            If iTemp > 0 Then
                                lvw.Items(16).ImageIndex = 8
                            Else
                                lvw.Items(16).ImageIndex = 9
                            End If
                        Else
                            lvw.Items(16).ImageIndex = 9
                        End If

                        dr_Local.Close()
                    End If

                    ' The silver queries are fixed strings that exclude virtual races regardless
                    ' of bolHideVirtual. The limits are 10200 s (2:50) for men and 11400 s (3:10)
                    ' for women.
                    If rbMale.Checked = True Then
                        'Prestationsmärke silver (50 pinnar): 4x-märken klovriket i nummerordning.
                        lvw.Items(17).SubItems(1).Text = "2:50 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE Distance >= 42195 AND Race = True AND [Time] <= 10200 AND (VirtualRace IS NULL OR VirtualRace = False)"
                    ElseIf rbFemale.Checked = True Then
                        lvw.Items(17).SubItems(1).Text = "3:10 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE Distance >= 42195 AND Race = True AND [Time] <= 11400 AND (VirtualRace IS NULL OR VirtualRace = False)"
                    End If

                    dr_Local = cmdc_Local.ExecuteReader

                    If Not dr_Local.IsClosed = True Then
                        If dr_Local.HasRows Then
                            iTemp = 0
                            dr_Local.Read()
                            If Not IsDBNull(dr_Local(0)) Then iTemp += dr_Local(0)

                            If iTemp > 0 Then
                                lvw.Items(17).ImageIndex = 8
                            Else
                                lvw.Items(17).ImageIndex = 9
                            End If
                        Else
                            lvw.Items(17).ImageIndex = 9
                        End If

                        dr_Local.Close()
                    End If

                    ' The gold limits are 9600 s (2:40) for men and 10500 s (2:55) for women, with
                    ' virtual races excluded in the fixed text as for silver.
                    If rbMale.Checked = True Then
                        'Prestationsmärke guld (50 pinnar): 3x-märken klovriket i nummerordning, men med dubblering av 3-10 och 3-18.
                        lvw.Items(18).SubItems(1).Text = "2:40 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE Distance >= 42195 AND Race = True AND [Time] <= 9600 AND (VirtualRace IS NULL OR VirtualRace = False)"
                    ElseIf rbFemale.Checked = True Then
                        lvw.Items(18).SubItems(1).Text = "2:55 eller snabbare"
                        cmdc_Local.CommandText = "SELECT COUNT(*) FROM Running WHERE Distance >= 42195 AND Race = True AND [Time] <= 10500 AND (VirtualRace IS NULL OR VirtualRace = False)"
                    End If

                    dr_Local = cmdc_Local.ExecuteReader

                    If Not dr_Local.IsClosed = True Then
                        If dr_Local.HasRows Then
                            iTemp = 0
                            dr_Local.Read()
                            If Not IsDBNull(dr_Local(0)) Then iTemp += dr_Local(0)

                            If iTemp > 0 Then
                                lvw.Items(18).ImageIndex = 8
                            Else
                                lvw.Items(18).ImageIndex = 9
                            End If
                        Else
                            lvw.Items(18).ImageIndex = 9
                        End If

                        dr_Local.Close()
                    End If
                End If

            Catch ex As Exception
                ' Images already set before the failure keep their new values, and the rows after
                ' the failing step are left unchanged.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetDecorations")
            End Try

            cmdc_Local.Dispose()
            cn_Local.Close()
        End If
        cn_Local.Dispose()
    End Sub

    ''' <summary>
    ''' Loads Description and Url of the Calendar row whose ID matches strID into the two controls.
    ''' A null column clears its control, and when no row matches, both controls keep their previous
    ''' text.
    ''' </summary>
    Private Sub GetEventInfo(ByVal strConn As String, ByVal strID As String, ByRef txtDescription As TextBox, ByRef llUrl As LinkLabel)
        If Len(strConn) = 0 Then Exit Sub

        Dim cn_Local As New OleDbConnection

        ' strConn only decides the early exit; the connection string actually used is read from
        ' sConn.
        cn_Local.ConnectionString = sConn
        cn_Local.Open()

        If cn_Local.State = ConnectionState.Open Then
            Dim cmdc_Local As New OleDbCommand
            cmdc_Local.Connection = cn_Local
            cmdc_Local.CommandText = "SELECT Description, Url FROM Calendar WHERE ID = ?"
            ' OLE DB binds ? placeholders by position, so the "@ID" name plays no part in
            ' matching, and strID is passed as a string value.
            cmdc_Local.Parameters.AddWithValue("@ID", strID)

            Try
                Dim dr_Local As OleDbDataReader

                dr_Local = cmdc_Local.ExecuteReader

                If Not dr_Local.IsClosed = True Then
                    If dr_Local.HasRows Then
                        dr_Local.Read()

                        If Not IsDBNull(dr_Local(0)) Then
                            txtDescription.Text = dr_Local(0)
                        Else
                            txtDescription.Text = ""
                        End If

                        If Not IsDBNull(dr_Local(1)) Then
                            llUrl.Text = dr_Local(1)
                        Else
                            llUrl.Text = ""
                        End If
                    End If
                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetEventInfo")
            End Try

            cmdc_Local.Dispose()
            cn_Local.Close()
        End If
        cn_Local.Dispose()
    End Sub

    ''' <summary>
    ''' Expects the year in the first four characters and a month number from the fifth on. For
    ''' example, "202403" gives Mid "03", and MonthName(3) returns the current culture's name for
    ''' March, so the result is that name, a space and "2024". Text of four or fewer characters
    ''' yields a leading space, as "2024" becomes " 2024". A suffix that is not a number from 1 to
    ''' 12 makes MonthName throw.
    ''' </summary>
    Private Function GetMonthYear(ByVal sText As String) As String
        If Len(sText) = 0 Then Return ""
        
        Dim sYear, sMonth As String
        If Len(sText) > 4 Then
            sMonth = MonthName(Mid(sText, 5))
        Else
            sMonth = ""
        End If
        sYear = Strings.Left(sText, 4)

        GetMonthYear = sMonth & " " & sYear
    End Function
End Class
