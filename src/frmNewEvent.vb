''' <summary>
''' Dialog that collects a race date, name, description and link and inserts them as one row of the
''' Calendar table through OLE DB, using the connection string held by frmMain. Every text or date
''' change reruns CheckFields, so OK is usable only while the race name is non-empty. On OK,
''' AddEvent returns the affected-row count, and only when that count is 1 is frmMain's event list
''' refreshed. The form closes and disposes itself whether or not the insert succeeded.
''' </summary>
Public Class frmNewEvent

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' AddEvent returns 0 when the connection string is empty, the open fails or the insert
        ' throws, so the list is reloaded only after a single row was actually written.
        If AddEvent(frmMain.sConn, dt.Value, txtRaceName.Text, txtDescription.Text, txtLink.Text) = 1 Then
            'Update ListView lvwEvents in frmMain
            frmMain.ListEvents(frmMain.sConn, frmMain.lvwEvents)
        End If

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub dt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt.ValueChanged
        CheckFields()
    End Sub

    Private Sub frmNewEvent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.strAddCompetition
        cmdOK.Image = My.Resources.Check16.ToBitmap
        ' OK starts disabled because the name box is empty at load, and CheckFields enables it
        ' once a name is typed.
        cmdOK.Enabled = False
        cmdCancel.Image = My.Resources.Cancel16.ToBitmap
        lblTitle.Text = My.Resources.strTitle
        lblDescription.Text = My.Resources.strDescription
        lblLink.Text = My.Resources.strLink
    End Sub

    Private Sub frmNewEvent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Any resize other than minimizing snaps the form back to 340 by 320, which keeps the
            ' layout fixed.
            If Me.Width <> 340 Then Me.Width = 340
            If Me.Height <> 320 Then Me.Height = 320
        End If
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        CheckFields()
    End Sub

    Private Sub txtLink_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLink.TextChanged
        CheckFields()
    End Sub

    Private Sub txtRaceName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRaceName.TextChanged
        CheckFields()
    End Sub

    Private Function AddEvent(ByVal strConn As String, ByVal dtRaceDate As Date, _
        ByVal strRaceName As String, ByVal strDescription As String, _
        ByVal strUrl As String) As Integer
        Dim objTitle As Object
        Dim objDescription As Object
        Dim objLink As Object
        Dim oConn As System.Data.OleDb.OleDbConnection
        Dim oCmd As System.Data.OleDb.OleDbCommand
        Dim nResult As Integer = 0

        If strConn.Length <> 0 Then
            ' Empty strings are sent as DBNull so the database stores NULL instead of an empty
            ' string; for example a blank link gives a NULL Url column.
            objTitle = DBNull.Value
            If strRaceName.Length > 0 Then
                objTitle = strRaceName
            End If
            objDescription = DBNull.Value
            If strDescription.Length > 0 Then
                objDescription = strDescription
            End If
            objLink = DBNull.Value
            If strUrl.Length > 0 Then
                objLink = strUrl
            End If

            oConn = New System.Data.OleDb.OleDbConnection
            oConn.ConnectionString = strConn
            ' An open failure is shown in a message box instead of being thrown, so the State
            ' check below skips the insert and nResult stays 0.
            Try
                oConn.Open()
            Catch oEx As System.Data.OleDb.OleDbException
                MessageBox.Show(oEx.Message, "AddEvent")
            End Try
            If oConn.State = ConnectionState.Open Then
                oCmd = New System.Data.OleDb.OleDbCommand()
                oCmd.Connection = oConn
                oCmd.CommandType = CommandType.Text
                oCmd.CommandText = _
                    "INSERT INTO Calendar (RaceDate, RaceName, Description, Url) " & _
                    "VALUES (?, ?, ?, ?)"
                ' OLE DB binds the ? placeholders by position, not by name, so these four Add
                ' calls must stay in the same order as the column list.
                oCmd.Parameters.Add("@RaceDate", System.Data.OleDb.OleDbType.Date).Value = dtRaceDate
                oCmd.Parameters.Add("@RaceName", System.Data.OleDb.OleDbType.VarWChar).Value = objTitle
                oCmd.Parameters.Add("@Description", System.Data.OleDb.OleDbType.VarWChar).Value = objDescription
                oCmd.Parameters.Add("@Url", System.Data.OleDb.OleDbType.VarWChar).Value = objLink
                Try
                    ' ExecuteNonQuery returns the number of rows inserted, normally 1, and that
                    ' number becomes the function's result.
                    nResult = oCmd.ExecuteNonQuery()
                Catch oEx As System.Data.OleDb.OleDbException
                    MessageBox.Show(oEx.Message, "AddEvent")
                End Try
                oCmd.Dispose()
                oConn.Close()
            End If
            ' The connection is disposed whether or not the open succeeded.
            oConn.Dispose()
        End If

        Return nResult
    End Function

    Private Sub CheckFields()
        ' Only the race name is required, and the description and link may stay empty.
        If txtRaceName.Text.Length > 0 Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub
End Class
