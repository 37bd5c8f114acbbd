' Lets the user enter a new aim (name, distance and date range) and saves it as a row in the Aims
' table over OleDb, using the main form's connection string. Every text and date change runs
' CheckFields, which keeps OK disabled until the inputs are acceptable. On OK, AddAim inserts the
' row. A result of exactly one row refreshes the main form's aim list and closes the form. Any
' other result shows a warning and leaves the form open.
Imports System.Data.OleDb

Public Class frmNewAim
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
        Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Add new aim
        If AddAim(frmMain.sConn, txtAim.Text, txtDistance.Text, dtpFrom.Value, dtpTo.Value) = 1 Then
            ' Setting index 0 and then 1 makes sure index 1 is actually changed to, even if it was
            ' already selected.
            frmMain.cboAimsSelect.SelectedIndex = 0
            frmMain.cboAimsSelect.SelectedIndex = 1

            Close()
            Dispose()
        Else
            MsgBox("Något gick fel.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        CheckFields()
    End Sub

    Private Sub dtpTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpTo.ValueChanged
        CheckFields()
    End Sub

    Private Sub frmNewAim_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = My.Resources.strNewAim
        cmdOK.Image = My.Resources.Check16.ToBitmap
        ' OK starts disabled, and only CheckFields turns it on.
        cmdOK.Enabled = False
        cmdCancel.Image = My.Resources.Cancel16.ToBitmap
    End Sub

    Private Sub frmNewAim_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Keeps the form at least 364×212, but only when it is not minimized.
            If Me.Height < 212 Then
                Me.Height = 212
            End If
            If Me.Width < 364 Then
                Me.Width = 364
            End If
        End If
    End Sub

    Private Sub txtAim_TextChanged(sender As Object, e As EventArgs) Handles txtAim.TextChanged
        CheckFields()
    End Sub

    Private Sub txtDistance_TextChanged(sender As Object, e As EventArgs) Handles txtDistance.TextChanged
        CheckFields()
    End Sub

    ''' <summary>
    ''' Returns the number of rows inserted. It returns 0 if the connection string is empty, the
    ''' open fails or the insert throws. Errors are shown in a message box, not raised.
    ''' </summary>
    Private Function AddAim(strConn As String, strAimName As String, strDistance As String, dtStartDate As Date, dtEndDate As Date) As Integer
        ' Lägger till ny målsättning
        Dim iRows As Integer = 0

        If Len(strConn) <> 0 Then
            ' Koppling finns
            Dim myConnection As New OleDbConnection
            myConnection.ConnectionString = strConn
            Try
                myConnection.Open()
            Catch ex As OleDbException
                MessageBox.Show(ex.Message, "AddAim")
            End Try
            ' A failed Open is caught above, so the state check is what skips the insert.
            If myConnection.State = ConnectionState.Open Then
                Dim myCommand As OleDbCommand = New OleDbCommand
                myCommand.Connection = myConnection
                myCommand.CommandType = CommandType.Text
                ' OleDb binds parameters by position, so the Add calls below must follow the order
                ' of the question marks.
                myCommand.CommandText = "INSERT INTO Aims (AimName, Distance, StartDate, EndDate) VALUES (?, ?, ?, ?)"
                myCommand.Parameters.Add("AimName", OleDbType.VarWChar).Value = strAimName
                ' Val only reads a dot as the decimal point, so "12,5" becomes "12.5" and then
                ' 12.5.
                myCommand.Parameters.Add("Distance", OleDbType.Double).Value = Val(strDistance.Replace(",", "."))
                ' .Date drops the time part, so only the calendar day is stored.
                myCommand.Parameters.Add("StartDate", OleDbType.Date).Value = dtStartDate.Date
                myCommand.Parameters.Add("EndDate", OleDbType.Date).Value = dtEndDate.Date
                Try
                    iRows = myCommand.ExecuteNonQuery
                Catch ex As OleDbException
                    MessageBox.Show(ex.Message, "AddAim")
                End Try

                myCommand.Dispose()
                myConnection.Close()
            End If

            myConnection.Dispose()
        End If

        Return iRows
    End Function

    Private Sub CheckFields()
        ' Kollar om alla fält har värden. Enabla eller disabla OK-knappen
        If Len(txtAim.Text) > 0 And Len(txtDistance.Text) > 0 AndAlso IsNumeric(txtDistance.Text) AndAlso dtpTo.Value > dtpFrom.Value Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub
End Class
