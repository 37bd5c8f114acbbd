' Holds the main form's database and lookup helpers for an Access-style database reached through
' OleDb, whose DDL uses Jet types such as counter and WITH Compression. The helpers create tables,
' delete rows by ID, fill combo boxes with aims, shoes and years, search in-memory arrays, and
' draw aim progress. Each database method opens its own connection from the string it is given,
' runs its commands, then closes and disposes the connection, so no connection is shared between
' calls. EnumAims and EnumShoes fill the form-level arrays arrAims and arrShoes in step with their
' combo items. GetAimInfo takes an aim ID and the same period index that EnumAims uses.
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GetAimInfo writes the average kilometres per day here, or leaves the label without a number
    ''' when no day count applies.
    ''' </summary>
    Friend WithEvents lblAverage As System.Windows.Forms.Label

#Region "CreateTable"
    ''' <summary>
    ''' Picks a CREATE TABLE statement by table name and joins that name into the SQL. An
    ''' unrecognised name leaves CommandText empty.
    ''' </summary>
    Private Sub CreateTable(ByVal strConn As String, ByVal strTable As String)
        Dim conn As New OleDbConnection, cmd As New OleDbCommand

        conn.ConnectionString = strConn
        ' A failing Open raises an exception that this method does not catch. The State check
        ' skips the command when the connection is not open.
        conn.Open()

        If conn.State = ConnectionState.Open Then
            With cmd
                Select Case strTable
                    Case "Routes"
                        ' In Jet DDL, counter is an auto-incrementing integer, and WITH
                        ' Compression stores Unicode text compressed.
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, RouteName nvarchar(255) WITH Compression, Distance single)"
                    Case "Running"
                        ' Time and Date are bracketed because they are reserved words in Jet SQL.
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, Name nvarchar(255) WITH Compression, Location nvarchar(255) WITH Compression, Country nvarchar(255) WITH Compression, Distance single, Division nvarchar(255) WITH Compression, [Time] single, [Date] date, OverallPosition int, DivisionPosition int, Path nvarchar(255) WITH Compression, Url nvarchar(255) WITH Compression, Comment ntext WITH Compression, HiddenComment ntext WITH Compression, ImagePath TEXT(255) WITH Compression, ThumbnailPath TEXT(255) WITH Compression, Race bit, VirtualRace bit, Shoes int, Organizer nvarchar(255) WITH Compression)"
                    Case "Shoes"
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, Description nvarchar(255) WITH Compression, Active bit, Comment TEXT(255) WITH Compression)"
                    Case "Calendar"
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, RaceDate datetime, RaceName nvarchar(100) WITH Compression, Description nvarchar(255) WITH Compression, Url nvarchar(255) WITH Compression)"
                    Case "Aims"
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, AimName nvarchar(100) WITH Compression, Distance single, StartDate date, EndDate date)"

                    'Webbtjänst
                    Case "WebService"
                        .CommandText = "CREATE TABLE " & strTable & " (ID counter, ActivityID nvarchar(50) WITH Compression, Status int)"
                    Case "Settings"
                        ' Settings is the only table here without an ID counter column.
                        .CommandText = "CREATE TABLE " & strTable & " (GarminConnectUserID nvarchar(50) WITH Compression)"
                End Select

                .Connection = conn
                Try
                    ' Provider errors, such as the table already existing, are shown in a message
                    ' box and then swallowed, so the caller cannot tell success from failure.
                    .ExecuteNonQuery()
                Catch ex As OleDbException
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "CreateTable")
                End Try
                .Dispose()
            End With
            conn.Close()
        End If
        conn.Dispose()
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Returns the number of Calendar rows deleted. It returns 0 when no row matched, when the
    ''' connection did not open, or when the delete failed.
    ''' </summary>
    Private Function DeleteEvent(ByVal strConn As String, ByVal strID As String) As Integer
        DeleteEvent = 0

        Dim conn As New OleDbConnection, cmd As New OleDbCommand

        conn.ConnectionString = strConn
        conn.Open()

        If conn.State = ConnectionState.Open Then
            With cmd
                .Connection = conn
                ' OleDb matches ? placeholders by position, not by name, so the order of
                ' Parameters.Add calls is what binds values.
                .CommandText = "DELETE FROM Calendar WHERE ID = ?"
                ' Val reads leading digits and gives 0 for non-numeric text: "12abc" becomes 12,
                ' and "abc" becomes 0.
                .Parameters.Add("@ID", OleDbType.Integer).Value = Val(strID)
                Try
                    DeleteEvent = .ExecuteNonQuery()
                Catch ex As OleDbException
                    MessageBox.Show(ex.Message, "DeleteEvent")
                End Try
                .Dispose()
            End With
            conn.Close()
        End If
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Deletes a running-ID from database. 
    ''' </summary>
    Private Sub DeleteRun(ByVal sConn As String, ByVal sID As String)
        Dim conn As New OleDbConnection, cmd As New OleDbCommand

        conn.ConnectionString = sConn
        conn.Open()

        If conn.State = ConnectionState.Open Then
            With cmd
                .Connection = conn
                .CommandText = "DELETE FROM Running WHERE ID = ?"
                .Parameters.Add("@ID", OleDbType.Integer).Value = Val(sID)
                Try
                    ' Unlike DeleteEvent, this discards the affected-row count, so a missing ID
                    ' and a real delete look the same to the caller.
                    .ExecuteNonQuery()
                Catch ex As OleDbException
                    MessageBox.Show(ex.Message, "DeleteRun")
                End Try
                .Dispose()
            End With
            conn.Close()
        End If
        conn.Dispose()
    End Sub


#End Region

#Region "DeleteShoes"
    ''' <summary>
    ''' Removes one Shoes row by ID, following the same open, parameterise, execute and dispose
    ''' pattern as DeleteRun.
    ''' </summary>
    Private Sub DeleteShoes(ByVal sConn As String, ByVal sID As String)
        Dim conn As New OleDbConnection, cmd As New OleDbCommand

        conn.ConnectionString = sConn
        conn.Open()

        If conn.State = ConnectionState.Open Then
            With cmd
                .Connection = conn
                .CommandText = "DELETE FROM Shoes WHERE ID = ?"
                .Parameters.Add("@ID", OleDbType.Integer).Value = Val(sID)
                Try
                    ' The affected-row count is discarded, and provider errors end in a message
                    ' box.
                    .ExecuteNonQuery()
                Catch ex As OleDbException
                    MessageBox.Show(ex.Message, "DeleteShoes")
                End Try
                .Dispose()
            End With
            conn.Close()
        End If
        conn.Dispose()
    End Sub
#End Region

#Region "EnumAims"
    ''' <summary>
    ''' Rebuilds the combo box with a blank first item, so combo index n (n ≥ 1) matches arrAims(n -
    ''' 1). intAimIndex picks which aims are listed, and its values match the period codes used by
    ''' GetAimInfo.
    ''' </summary>
    Private Sub EnumAims(ByVal strConn As String, ByRef cbo As ComboBox, ByVal intAimIndex As Integer)
        cbo.Items.Clear()
        cbo.Items.Add("")
        ' Clears the edit text so an earlier selection's text does not remain after the item list
        ' is rebuilt.
        cbo.Text = ""

        ' With an empty connection string, the combo box keeps only the blank item.
        If Len(strConn) <> 0 Then
            Dim conn As New OleDbConnection, cmd As New OleDbCommand
            Dim reader As OleDbDataReader
            Dim i As Integer

            conn.ConnectionString = strConn
            conn.Open()

            If conn.State = ConnectionState.Open Then
                With cmd
                    .Connection = conn
                    Select Case intAimIndex
                        Case 0
                            ' DateDiff('d', X, Date()) >= 0 means X is today or earlier. An aim
                            ' ending today passes both this filter and the case 1 filter.
                            .CommandText = "SELECT ID, AimName FROM Aims WHERE DateDiff('d', StartDate, Date()) >= 0 AND DateDiff('d', EndDate, Date()) >= 0 ORDER BY StartDate"
                        Case 1
                            ' Matches aims that have started and whose end is today or later.
                            .CommandText = "SELECT ID, AimName FROM Aims WHERE DateDiff('d', StartDate, Date()) >= 0 AND DateDiff('d', EndDate, Date()) <= 0 ORDER BY StartDate"
                        Case 2
                            ' Matches aims whose start date is still in the future.
                            .CommandText = "SELECT ID, AimName FROM Aims WHERE DateDiff('d', StartDate, Date()) < 0 ORDER BY StartDate"
                    End Select

                    Try
                        ' An intAimIndex outside 0 to 2 leaves CommandText empty, so this call
                        ' raises an exception that is shown by the catch below.
                        reader = .ExecuteReader

                        If reader.IsClosed <> True Then
                            If reader.HasRows Then
                                i = 0
                                Do While reader.Read
                                    cbo.Items.Add(reader(1))
                                    ' ReDim Preserve grows the array by one element per row, so
                                    ' its final upper bound is the row count minus one. When no
                                    ' rows are returned, the array keeps its earlier contents.
                                    ReDim Preserve arrAims(i)
                                    arrAims(i) = reader(0)
                                    i = i + 1
                                Loop
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "EnumAims")
                    End Try

                    .Dispose()
                End With
                conn.Close()
            End If
            conn.Dispose()
        End If
    End Sub
#End Region

#Region "EnumShoes"
    ''' <summary>
    ''' Lists every shoe sorted by description after a blank item, keeping arrShoes(n - 1) in step
    ''' with combo index n. Unlike EnumAims, it does not reset cbo.Text.
    ''' </summary>
    Private Sub EnumShoes(ByVal sConn As String, ByRef cbo As ComboBox)
        cbo.Items.Clear()
        cbo.Items.Add("")

        If Len(sConn) <> 0 Then
            Dim conn As New OleDbConnection, cmd As New OleDbCommand
            Dim reader As OleDbDataReader
            Dim i As Integer

            conn.ConnectionString = sConn
            conn.Open()

            If conn.State = ConnectionState.Open Then
                With cmd
                    .Connection = conn
                    ' The description order in SQL decides the order of both the combo items and
                    ' arrShoes, which keeps the two aligned.
                    .CommandText = "SELECT id, description FROM Shoes ORDER BY description"
                    Try
                        reader = .ExecuteReader

                        If reader.IsClosed <> True Then
                            If reader.HasRows Then
                                i = 0
                                Do While reader.Read
                                    cbo.Items.Add(reader(1))
                                    ReDim Preserve arrShoes(i)
                                    arrShoes(i) = reader(0)
                                    i = i + 1
                                Loop
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "EnumShoes")
                    End Try

                    .Dispose()
                End With
                conn.Close()
            End If
            conn.Dispose()
        End If
    End Sub
#End Region

#Region "EnumYears"
    ''' <summary>
    ''' Lists the distinct years found in Running dates, newest first, after a blank item. No ID
    ''' array is kept, because the year itself is the value.
    ''' </summary>
    Public Sub EnumYears(ByVal sConn As String, ByRef cbo As ComboBox)
        cbo.Items.Clear()
        cbo.Items.Add("")

        If Len(sConn) <> 0 Then
            Dim conn As New OleDbConnection, cmd As New OleDbCommand
            Dim reader As OleDbDataReader

            conn.ConnectionString = sConn
            conn.Open()

            If conn.State = ConnectionState.Open Then
                With cmd
                    .Connection = conn
                    .CommandText = "SELECT DISTINCT(YEAR([Date])) FROM Running ORDER BY YEAR([Date]) DESC"
                    Try
                        reader = .ExecuteReader

                        If reader.IsClosed <> True Then
                            If reader.HasRows Then
                                While reader.Read
                                    cbo.Items.Add(reader(0))
                                End While
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "EnumYears")
                    End Try

                    .Dispose()
                End With
                conn.Close()
            End If
            conn.Dispose()
        End If
    End Sub
#End Region

#Region "ExistsInSvettdroppenArray"
    ''' <summary>
    ''' Searches linearly for an exact string match and stops at the first hit. An array that is
    ''' Nothing, or has no match, gives False.
    ''' </summary>
    Private Function ExistsInSvettdroppenArray(ByRef arr() As String, ByVal strCountry As String) As Boolean
        Dim i As Integer

        ExistsInSvettdroppenArray = False

        If Not IsNothing(arr) Then
            For i = LBound(arr) To UBound(arr)
                If arr(i) = strCountry Then
                    ExistsInSvettdroppenArray = True
                    Exit For
                End If
            Next
        End If
    End Function
#End Region

#Region "ExistsInVikingTrophyArray"
    ''' <summary>
    ''' True only when one element matches both location and organizer. The And operator evaluates
    ''' both comparisons for every element.
    ''' </summary>
    Private Function ExistsInVikingTrophyArray(ByRef arr() As VIKING_TROPHY, ByVal strLocation As String, ByVal strOrganizer As String) As Boolean
        Dim i As Integer

        ExistsInVikingTrophyArray = False

        If Not IsNothing(arr) Then
            For i = LBound(arr) To UBound(arr)
                If arr(i).strLocation = strLocation And arr(i).strOrganizer = strOrganizer Then
                    ExistsInVikingTrophyArray = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Matches on location alone, whatever the organizer.
    ''' </summary>
    Private Function ExistsInVikingTrophyArray2(ByRef arr() As VIKING_TROPHY, ByVal strLocation As String) As Boolean
        Dim i As Integer

        ExistsInVikingTrophyArray2 = False

        If Not IsNothing(arr) Then
            For i = LBound(arr) To UBound(arr)
                If arr(i).strLocation = strLocation Then
                    ExistsInVikingTrophyArray2 = True
                    Exit For
                End If
            Next
        End If
    End Function
#End Region

#Region "GetAimInfo"
    ' 0 = Avslutat
    ' 1 = Pågående
    ' 2 = Nest stundande
    Public Sub GetAimInfo(ByVal strConn As String, ByVal strAimID As String, ByVal intSelectedPeriod As Integer)
        ' Fills the aim panel with two queries on one command: the first reads the aim and its
        ' pacer value in metres, the second sums Running distances inside the aim's date window.
        ' An empty connection string leaves the panel unchanged.
        If Len(strConn) <> 0 Then
            Dim conn As New OleDbConnection, cmd As New OleDbCommand
            Dim reader As OleDbDataReader

            ' The aim ID is kept on the edit button's Tag.
            btnEditAim.Tag = strAimID

            conn.ConnectionString = sConn
            conn.Open()
            If conn.State = ConnectionState.Open Then
                With cmd
                    .Connection = conn
                    ' While the aim has not ended, Farthållare is the target in metres scaled by
                    ' days elapsed over total days, both counted inclusively. Example: a 100 km
                    ' aim over 10 days, now on day 4, gives 100*1000*4/10 = 40000. After the end
                    ' date it is the full target. Before the start date, elapsed days go negative,
                    ' giving a negative value.
                    .CommandText = "SELECT *, IIF(EndDate >= Date(), (Distance * 1000 * (DateDiff('d', StartDate, Date()) + 1)) / (DateDiff('d', StartDate, EndDate) + 1), (Distance * 1000 * (DateDiff('d', StartDate, EndDate) + 1)) / (DateDiff('d', StartDate, EndDate) + 1)) AS Farthållare FROM Aims WHERE ID = ?"
                    ' The second query also has one ? placeholder and relies on this parameter
                    ' still being on cmd, because Parameters is never cleared.
                    .Parameters.Add("@ID", OleDbType.Integer).Value = Val(strAimID)
                    ' Any failure in this first query is ignored by the empty catch, and the
                    ' second query still runs.
                    Try
                        reader = .ExecuteReader

                        If reader.IsClosed <> True Then
                            If reader.HasRows Then
                                reader.Read()
                                If Not IsDBNull(reader("StartDate")) Then
                                    lblStartDate.Text = "Startdatum: " & reader("StartDate")
                                Else
                                    lblStartDate.Text = "Startdatum:"
                                End If

                                If Not IsDBNull(reader("EndDate")) Then
                                    lblEndDate.Text = "Slutdatum: " & reader("EndDate")

                                    ' Days left: 0 for a finished aim, days from today to the end
                                    ' for an ongoing aim, and the full inclusive length for an
                                    ' upcoming aim. For example, start and end 9 days apart gives
                                    ' 10.
                                    Select Case intSelectedPeriod
                                        Case 0
                                            lblTimeLeft.Text = "Tid kvar (dagar): 0"
                                        Case 1
                                            lblTimeLeft.Text = "Tid kvar (dagar): " & DateDiff(DateInterval.Day, Now.Date, CDate(reader("EndDate")))
                                        Case 2
                                            lblTimeLeft.Text = "Tid kvar (dagar): " & DateDiff(DateInterval.Day, CDate(reader("StartDate")), CDate(reader("EndDate"))) + 1
                                        Case Else

                                    End Select
                                Else
                                    lblEndDate.Text = "Slutdatum:"
                                End If

                                If Not IsDBNull(reader("Distance")) Then
                                    lblAimDistance.Text = "Måldistans (km): " & reader("Distance")
                                    ' Progress bars are scaled against this fixed 356-pixel width.
                                    picAim.Width = 356
                                    picFlag.Visible = True
                                Else
                                    lblAimDistance.Text = "Måldistans (km):"
                                End If

                                If Not IsDBNull(reader("Farthållare")) Then
                                    ' A negative pacer value, which happens for an aim that has
                                    ' not started, leaves the label without a number.
                                    If reader("Farthållare") >= 0 Then
                                        lblPacer.Text = "Farthållare (km): " & Math.Round((reader("Farthållare") / 1000), 2)
                                    Else
                                        lblPacer.Text = "Farthållare (km):"
                                    End If

                                    ' Shows the pacer distance as a first value. The second query
                                    ' replaces it when both Avklarat and Farthållare are present.
                                    lblDifference.Text = "Efter farthållaren (km): " & Math.Round((reader("Farthållare") / 1000), 2)

                                    ' The bar is capped at full width. Otherwise it is
                                    ' proportional: pacer 40000 of 100000 gives 0.4*356, about 142
                                    ' pixels once converted to a whole width.
                                    If reader("Farthållare") > (reader("Distance") * 1000) Then
                                        picPacer.Width = picAim.Width
                                    Else
                                        picPacer.Width = ((reader("Farthållare") / (reader("Distance") * 1000)) * picAim.Width)
                                    End If
                                Else
                                    lblPacer.Text = "Farthållare (km):"
                                    lblDifference.Text = "Före eller efter farthållaren (km):"
                                End If

                                ' Resets the progress fields so that an empty second result shows
                                ' zero or blank values instead of the previous aim's values.
                                lblRunnedDistance.Text = "Avklarad distans (km): 0"
                                lblRemainingDistance.Text = "Återstående (km):"
                                lblAverage.Text = "Snittdistans (km/dag):"
                                picRunnedDistance.Width = 0
                                picBehind.Width = 0
                                picRunner.Visible = False
                            End If
                            ' The reader must be closed before the same connection can run the
                            ' second query.
                            reader.Close()
                        End If
                    Catch ex As Exception

                    End Try

                    ' Stays 0 for period 2, which leaves the average label without a number.
                    Dim lngDayOfTotalTime As Long

                    Select Case intSelectedPeriod
                        Case 0
                            ' Cross-joins the aim with the runs dated inside its window, both ends
                            ' inclusive, so SUM(r.Distance) is the distance covered. Here the day
                            ' ratio cancels, so Farthållare equals the full target. When no run
                            ' falls in the window, no row comes back and the reset values stay.
                            .CommandText = "SELECT SUM(r.Distance) - (a.Distance * 1000 * (DateDiff('d', a.StartDate, a.EndDate) + 1)) / (DateDiff('d', a.StartDate, a.EndDate) + 1) AS Skillnad, (a.Distance * 1000 * (DateDiff('d', a.StartDate, a.EndDate) + 1)) / (DateDiff('d', a.StartDate, a.EndDate) + 1) AS Farthållare, a.Distance * 1000 AS Mål, SUM(r.Distance) AS Avklarat, DateDiff('d', a.StartDate, Date()) + 1 AS AvklaradeDagar, DateDiff('d', a.StartDate, a.EndDate) + 1 AS Måldagar, a.StartDate, a.EndDate FROM Aims a, Running r WHERE a.ID = ? AND DateDiff('d', a.StartDate, r.Date) >= 0 AND DateDiff('d', a.EndDate, r.Date) <= 0 GROUP BY a.Distance, a.StartDate, a.EndDate"
                        Case 1
                            ' Same join as case 0, but the pacer grows with the days elapsed up to
                            ' today, as in the first query.
                            .CommandText = "SELECT SUM(r.Distance) - (a.Distance * 1000 * (DateDiff('d', a.StartDate, Date()) + 1)) / (DateDiff('d', a.StartDate, a.EndDate) + 1) AS Skillnad, (a.Distance * 1000 * (DateDiff('d', a.StartDate, Date()) + 1)) / (DateDiff('d', a.StartDate, a.EndDate) + 1) AS Farthållare, a.Distance * 1000 AS Mål, SUM(r.Distance) AS Avklarat, DateDiff('d', a.StartDate, Date()) + 1 AS AvklaradeDagar, DateDiff('d', a.StartDate, a.EndDate) + 1 AS Måldagar, a.StartDate, a.EndDate FROM Aims a, Running r WHERE a.ID = ? AND DateDiff('d', a.StartDate, r.Date) >= 0 AND DateDiff('d', a.EndDate, r.Date) <= 0 GROUP BY a.Distance, a.StartDate, a.EndDate"
                        Case 2
                            ' Avklarat and Farthållare are returned as NULL so that the reader
                            ' lookups find the columns and take the branches that show no number.
                            .CommandText = "SELECT StartDate, EndDate, Distance *1000 AS Mål, NULL AS Avklarat, NULL AS Farthållare FROM Aims WHERE ID = ?"
                        ' Any other period keeps the first query's text, which has no Avklarat
                        ' column, so the lookup raises an exception that is shown by the catch.
                        Case Else

                    End Select

                    Try
                        reader = .ExecuteReader

                        If reader.IsClosed <> True Then
                            If reader.HasRows Then
                                reader.Read()
                                If Not IsDBNull(reader("Avklarat")) Then
                                    lblRunnedDistance.Text = "Avklarad distans (km): " & Math.Round((reader("Avklarat") / 1000), 2)
                                    ' Past the target, the bar fills the track and the remaining
                                    ' distance shows 0.
                                    If reader("Avklarat") > reader("Mål") Then
                                        picRunnedDistance.Width = picAim.Width
                                        lblRemainingDistance.Text = "Återstående (km): 0"
                                    Else
                                        ' Example: 30000 done of 100000 gives a bar of 0.3*356,
                                        ' about 107 pixels, and 70 km remaining.
                                        picRunnedDistance.Width = ((reader("Avklarat") / reader("Mål")) * picAim.Width)
                                        lblRemainingDistance.Text = "Återstående (km): " & Math.Round(((reader("Mål") - reader("Avklarat")) / 1000), 2)
                                    End If
                                    ' Places the runner icon so its right edge sits at the end of
                                    ' the completed bar.
                                    picRunner.Left = picRunnedDistance.Left + picRunnedDistance.Width - picRunner.Width
                                    picRunner.Visible = True

                                    Select Case intSelectedPeriod
                                        Case 0
                                            ' A finished aim averages over its whole inclusive
                                            ' length. The week arguments have no effect on a day
                                            ' interval.
                                            lngDayOfTotalTime = DateDiff(DateInterval.Day, CDate(reader("StartDate")), CDate(reader("EndDate")), FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays) + 1
                                        Case 1
                                            ' An ongoing aim averages over the days from its start
                                            ' through today, inclusive.
                                            lngDayOfTotalTime = DateDiff(DateInterval.Day, CDate(reader("StartDate")), Now, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays) + 1
                                        Case 2

                                        Case Else

                                    End Select

                                    If lngDayOfTotalTime > 0 Then
                                        Dim dblAverage As Double

                                        ' Example: 30000 done over 4 days gives 30 / 4 = 7.5 km
                                        ' per day.
                                        dblAverage = ((reader("Avklarat") / 1000) / lngDayOfTotalTime)
                                        lblAverage.Text = "Snittdistans (km/dag): " & Math.Round(dblAverage, 2)
                                    Else
                                        lblAverage.Text = "Snittdistans (km/dag):"
                                    End If
                                Else
                                    lblRunnedDistance.Text = "Avklarad distans (km):"
                                End If

                                If Not IsDBNull(reader("Avklarat")) AndAlso Not IsDBNull(reader("Farthållare")) Then
                                    Dim sngDifference As Single

                                    ' Completed distance minus the pacer value, in kilometres. A
                                    ' negative result means behind the pacer.
                                    sngDifference = ((reader("Avklarat") - reader("Farthållare")) / 1000)

                                    If sngDifference < 0 Then
                                        lblDifference.Text = "Efter farthållaren (km): " & Math.Round(Math.Abs(sngDifference), 2)
                                        picBehind.Visible = True
                                        ' The behind marker takes the pacer bar's width.
                                        picBehind.Width = picPacer.Width
                                    Else
                                        lblDifference.Text = "Före farthållaren (km): " & Math.Round(sngDifference, 2)
                                        picBehind.Visible = False
                                    End If
                                Else
                                    lblDifference.Text = "Före eller efter farthållaren (km):"
                                End If

                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetAimInfo")
                    End Try
                    .Dispose()
                End With
                conn.Close()
            End If
            conn.Dispose()
        End If
    End Sub
#End Region

End Class
