' Edits the competition selected in the main form's event list and requires a selected item when
' it opens. Loading copies that item's date and name, plus the main form's description and link,
' into the fields. OK writes them back to the Calendar table through a parameterized OLE DB UPDATE
' keyed by the item's Tag. It refreshes the main list only when one row changed. Both buttons
' close and dispose the form.
Imports System.Data.OleDb

Public Class frmEditEvent

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
        Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' The selected item's Tag is the record ID. A return of 0 (no connection string, no
        ' matching row or a caught database error) skips the list refresh.
        If EditEvent(frmMain.sConn,
                     frmMain.lvwEvents.SelectedItems(0).Tag,
                     dt.Value,
                     Me.txtRaceName.Text,
                     Me.txtDescription.Text,
                     Me.txtLink.Text) = 1 Then

            frmMain.ListEvents(frmMain.sConn, frmMain.lvwEvents)

        End If

        Me.Close()
        Dispose()

    End Sub

    Private Sub frmEditEvent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.strEditCompetition
        cmdOK.Image = My.Resources.Check16.ToBitmap
        ' Filling the text boxes below raises TextChanged, so CheckFields enables OK again when
        ' the loaded name is non-empty.
        cmdOK.Enabled = False
        cmdCancel.Image = My.Resources.Cancel16.ToBitmap
        Me.lblTitle.Text = My.Resources.strTitle
        Me.lblDescription.Text = My.Resources.strDescription
        Me.lblLink.Text = My.Resources.strLink

        ' The item's text goes into the date picker's Value, so it must convert to a Date.
        Me.dt.Value = frmMain.lvwEvents.SelectedItems(0).Text
        Me.txtRaceName.Text = frmMain.lvwEvents.SelectedItems(0).SubItems(1).Text
        Me.txtDescription.Text = frmMain.txtDescription.Text
        Me.txtLink.Text = frmMain.llUrl.Text

    End Sub

    Private Sub frmEditEvent_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Whenever the form is not minimized, any resize snaps back to 340 by 320.
            If Me.Width <> 340 Then
                Me.Width = 340
            End If
            If Me.Height <> 320 Then
                Me.Height = 320
            End If
        End If
    End Sub

    Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
        CheckFields()
    End Sub

    Private Sub txtLink_TextChanged(sender As Object, e As EventArgs) Handles txtLink.TextChanged
        CheckFields()
    End Sub

    Private Sub txtRaceName_TextChanged(sender As Object, e As EventArgs) Handles txtRaceName.TextChanged
        CheckFields()
    End Sub

    Private Function EditEvent(ByVal strConn As String,
                               ByVal strID As String,
                               ByVal dtRaceDate As Date,
                               ByVal strRaceName As String,
                               ByVal strDescription As String,
                               ByVal strUrl As String) As Integer

        Dim intRet As Integer = 0
        If strConn.Length <> 0 Then

            ' An empty name, description or link is written as DBNull, so clearing a field stores
            ' NULL rather than an empty string.
            Dim objName As Object = DBNull.Value
            If strRaceName.Length > 0 Then objName = strRaceName

            Dim objDescr As Object = DBNull.Value
            If strDescription.Length > 0 Then objDescr = strDescription
            Dim objLink As Object = DBNull.Value
            If strUrl.Length > 0 Then objLink = strUrl

            Dim con As OleDbConnection = New OleDbConnection
            con.ConnectionString = strConn
            con.Open()

            If con.State = ConnectionState.Open Then

                Dim cmd As OleDbCommand = New OleDbCommand

                cmd.Connection = con
                cmd.CommandType = CommandType.Text
                ' OLE DB binds ? placeholders by position, not by name, so the parameters must be
                ' added in this order: date, name, description, link, ID.
                cmd.CommandText = "UPDATE Calendar " &
                                  "SET RaceDate = ?" &
                                  ", RaceName = ?" &
                                  ", Description = ?" &
                                  ", Url = ?" &
                                  " WHERE ID = ?"
                cmd.Parameters.Add("@RaceDate", OleDbType.Date).Value = dtRaceDate
                cmd.Parameters.AddWithValue("@RaceName", objName)
                cmd.Parameters.AddWithValue("@Description", objDescr)
                cmd.Parameters.AddWithValue("@Url", objLink)
                cmd.Parameters.AddWithValue("@ID", strID)

                Try
                    ' ExecuteNonQuery returns the affected row count. Only an OleDbException is
                    ' caught, shown and left as a result of 0.
                    intRet = cmd.ExecuteNonQuery
                Catch ex As OleDbException
                    MessageBox.Show(ex.Message, "EditEvent")
                End Try

                cmd.Dispose()

                con.Close()
            End If

            con.Dispose()
        End If

        Return intRet
    End Function

    ''' <summary>
    ''' Only the race name is required. Description and link may stay empty.
    ''' </summary>
    Private Sub CheckFields()
        If Me.txtRaceName.Text.Length > 0 Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

End Class
