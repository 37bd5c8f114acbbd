' Shows the user's recent training activities from a web service and lets them copy one into the
' entry form or hide it. On load the toolbar is built, and ListActivities downloads the activity
' list as JSON. For each activity it asks GetStatus, which reads or creates that activity's row in
' the WebService table, and only activities whose status is 0 are listed. Each list item keeps its
' activity ID in Tag. Save passes that ID to frmAdd, and Delete passes it to SetActivityStatus
' with status 1, so a hidden activity is skipped on later loads.
Imports System.Data.OleDb
Imports System.Text
Imports System.Net

Public Class frmActivities

    Private Sub frmActivities_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub

    Private Sub frmActivities_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Aktiviteter"

        With Me.lvwActivities
            .Columns.Add("Starttid", 120)
            .Columns.Add("Namn", 120)
            .Columns.Add("Distans")
            .Columns.Add("Träningstid", 80)
            .FullRowSelect = True
            .MultiSelect = False
            .View = View.Details
        End With

        ' Buttons are found later by Name ("Save", "Delete", "Exit"). Save and Delete start
        ' disabled until exactly one row is selected.
        With Me.tsActivities
            .ImageList = frmMain.ils32
            .ImageScalingSize = New System.Drawing.Size(32, 32)
            .Items.Add(New ToolStripButton("", frmMain.ils32.Images("ArrowFolder")))
            .Items(0).Name = "Save"
            .Items(0).ToolTipText = "Skicka till inmatningsformuläret"
            .Items(0).Enabled = False
            .Items.Add(New ToolStripButton("", frmMain.ils32.Images("Delete")))
            .Items(1).Name = "Delete"
            .Items(1).ToolTipText = "Dölj markerad aktivitet"
            .Items(1).Enabled = False
            .Items.Add(New ToolStripButton("", frmMain.ils32.Images("Exit")))
            .Items(2).Name = "Exit"
            .Items(2).ToolTipText = My.Resources.strExit
        End With

        ListActivities(lvwActivities)

    End Sub

    Private Sub frmActivities_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Keeps the form at least 440 by 300. The list fills the form minus fixed margins, and the
        ' picture box is placed just below the list.
        If Me.WindowState <> FormWindowState.Minimized Then

            If Me.Height < 300 Then Me.Height = 300
            If Me.Width < 440 Then Me.Width = 440

            Me.lvwActivities.Width = Me.Width - 40
            Me.lvwActivities.Height = Me.Height - 160

            Me.picGarminConnect.Top = Me.lvwActivities.Top + Me.lvwActivities.Height + 4

        End If

    End Sub

    Private Sub lvwActivities_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwActivities.DoubleClick

        ' Double-click reuses the Save button's handler, but only while it is enabled, which means
        ' exactly one row is selected.
        If Me.tsActivities.Items(0).Enabled Then Me.tsActivities.Items(0).PerformClick()

    End Sub

    Private Sub lvwActivities_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwActivities.SelectedIndexChanged

        If Me.lvwActivities.SelectedItems.Count = 1 Then
            Me.tsActivities.Items("Save").Enabled = True
            Me.tsActivities.Items("Delete").Enabled = True
        Else
            Me.tsActivities.Items("Save").Enabled = False
            Me.tsActivities.Items("Delete").Enabled = False
        End If

    End Sub

    Private Sub tsActivities_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsActivities.ItemClicked

        Select Case e.ClickedItem.Name

            Case "Save"
                With frmAdd
                    ' The list columns are read back by position: start time, name, distance, then
                    ' duration.
                    .dtp.Value = CDate(Me.lvwActivities.SelectedItems(0).Text)
                    .cboRoute.Text = Me.lvwActivities.SelectedItems(0).SubItems(1).Text
                    .txtDistance.Text = Me.lvwActivities.SelectedItems(0).SubItems(2).Text
                    ' Reversing the split puts seconds first, so index 0 maps to seconds, 1 to
                    ' minutes and 2 to hours. For example, "1:2:5" becomes [5,2,1]. A two-part
                    ' value such as "2:5" fills only seconds and minutes.
                    Dim arrDuration As String() = Split(Me.lvwActivities.SelectedItems(0).SubItems(3).Text, ":")
                    Array.Reverse(arrDuration)
                    Dim lngIndex As Integer = 0
                    For Each strValue As String In arrDuration
                        Select Case lngIndex
                            Case 0
                                .cboSeconds.Text = strValue
                            Case 1
                                .cboMinutes.Text = strValue
                            Case 2
                                .cboHours.Text = strValue
                        End Select
                        lngIndex += 1
                    Next strValue
                    ' Tag holds the activity ID that ListActivities stored when it added the row.
                    .strActivityID = Me.lvwActivities.SelectedItems(0).Tag
                End With
                Me.Dispose()
                Me.Close()
            Case "Delete"
                ' Status 1 makes GetStatus return non-zero, so ListActivities leaves the activity
                ' out next time. The row is also removed from the current list at once.
                SetActivityStatus(frmMain.sConn, Me.lvwActivities.SelectedItems(0).Tag, 1)
                Me.lvwActivities.SelectedItems(0).Remove()
            Case "Exit"
                Me.Dispose()
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Returns the stored status for an activity ID, or 0 when there is no connection string, no
    ''' row, or a null status. If no row exists, it inserts one with status 0, so every listed
    ''' activity gets a row.
    ''' </summary>
    Private Function GetStatus(ByVal strConn As String, ByVal strActivityID As String) As Integer

        Dim lngStatus As Integer = 0

        If Len(strConn) <> 0 Then

            Dim cnConnect As New OleDbConnection()

            cnConnect.ConnectionString = strConn
            cnConnect.Open()

            If cnConnect.State = ConnectionState.Open Then

                ' Starts as True so that a failed query never triggers the insert. It becomes
                ' False only when the query ran and found no row.
                Dim bolSkipInsert As Boolean = True
                Dim cmd As New OleDbCommand

                cmd.Connection = cnConnect
                cmd.CommandText = "SELECT * FROM WebService WHERE ActivityID = ?"
                cmd.Parameters.AddWithValue("@ActivityID", If(strActivityID, ""))

                Try

                    Dim DR As OleDbDataReader = cmd.ExecuteReader()

                    If Not DR.IsClosed Then
                        If DR.HasRows Then
                            DR.Read()
                            If Not IsDBNull(DR("Status")) Then lngStatus = DR("Status")
                        Else
                            bolSkipInsert = False
                        End If
                        DR.Close()
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "GetStatus")
                End Try

                If Not bolSkipInsert Then
                    ' Reuses the command and its single ActivityID parameter for the insert's one
                    ' placeholder.
                    cmd.CommandText = "INSERT INTO WebService (ActivityID, Status) VALUES(?, 0)"
                    cmd.ExecuteNonQuery()
                End If

                cmd.Dispose()
                cnConnect.Close()

            End If

            cnConnect.Dispose()

        End If

        Return lngStatus

    End Function

    ''' <summary>
    ''' Clears the list, builds the request URL from the stored user name, and adds one row per
    ''' downloaded activity whose status is 0.
    ''' </summary>
    Private Sub ListActivities(ByRef lvw As ListView)

        lvw.Items.Clear()

        Dim strUserName As String = ""

        GetSettings(frmMain.sConn, strUserName)

        ' Requests at most ten activities, with start=1 as the offset.
        Dim strURL As String = "https://connect.garmin.com/proxy/activitylist-service/activities/" & strUserName & "?start=1&limit=10"

        Try
            With New WebClient
                .Encoding = Encoding.UTF8
                Dim strJson As String = .DownloadString(strURL)
                .Dispose()
                Dim job As New JSONObject(strJson)
                Dim activities As JSONValue = job.GetProperty("activityList")
                For Each jv As JSONValue In activities.Value
                    Dim activity As JSONObject = jv.Value
                    Dim activityId As JSONValue = activity.GetProperty("activityId")
                    Dim activityName As JSONValue = activity.GetProperty("activityName")
                    Dim distance As JSONValue = activity.GetProperty("distance")
                    Dim duration As JSONValue = activity.GetProperty("duration")
                    Dim tSpan As New System.TimeSpan(0, 0, 0, duration.Value)
                    Dim startTimeLocal As JSONValue = activity.GetProperty("startTimeLocal")
                    ' Calling GetStatus here also records each newly seen activity in the database
                    ' with status 0.
                    If GetStatus(frmMain.sConn, activityId.Value) = 0 Then
                        With CType(lvw.Items.Add(startTimeLocal.Value), ListViewItem)
                            .Tag = activityId.Value
                            .SubItems.Add(activityName.Value)
                            ' Rounds the distance to the nearest ten. For example, 5234.7 becomes
                            ' 523.47, which rounds to 523 and is shown as 5230.
                            .SubItems.Add(Math.Round(distance.Value / 10, 0) * 10)
                            ' Hours, minutes and seconds are joined without zero padding. For
                            ' example, a duration of 3725 seconds shows as "1:2:5".
                            .SubItems.Add(tSpan.Hours & ":" & tSpan.Minutes & ":" & tSpan.Seconds)
                        End With
                    End If
                Next
            End With
        Catch ex As Exception
            ' Any failure, whether from the download, JSON parsing or a database call, lands here.
            ' The message tells the user that their profile must be public for their data to be
            ' fetched.
            MsgBox(ex.Message & vbCrLf & vbCrLf & "Din profil måste vara offentlig för att kunna hämta dina data.", MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
