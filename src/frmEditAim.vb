Imports System.Data.OleDb
''' <summary>
''' Dialog that loads one Aims record, chosen by the Tag of the main form's edit button, into its
''' fields and writes the edited values back to the same record.
''' </summary>
Public Class frmEditAim
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
        Me.Dispose()
    End Sub
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' EditAim returns the number of rows changed, so 1 means the record was updated; 0 covers
        ' both an empty connection string and a caught database error, and in that case the dialog
        ' stays open with a warning.
        If (EditAim(frmMain.sConn, CStr(frmMain.btnEditAim.Tag), Me.txtAim.Text, Me.txtDistance.Text, Me.dtpFrom.Value, Me.dtpTo.Value) = 1) Then
            ' Setting the index to 0 and then to 1 makes the combo's selection-change handling run
            ' again, even when index 1 was already selected.
            frmMain.cboAimsSelect.SelectedIndex = 0
            frmMain.cboAimsSelect.SelectedIndex = 1
            Close()
            Me.Dispose()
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

    Private Sub frmEditAim_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = My.Resources.strNewAim
        Me.cmdOK.Image = My.Resources.Check16.ToBitmap
        ' OK starts disabled. GetAim then fills the fields, and their change events call
        ' CheckFields, which enables OK if the loaded values pass.
        Me.cmdOK.Enabled = False
        Me.cmdCancel.Image = My.Resources.Cancel16.ToBitmap
        Me.GetAim(frmMain.sConn, CStr(frmMain.btnEditAim.Tag))
    End Sub

    Private Sub frmEditAim_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The 364 by 212 minimum size is skipped while the window is minimized, so the minimized
        ' size is left alone.
        If (Me.WindowState <> FormWindowState.Minimized) Then
            If (Me.Height < 212) Then Me.Height = 212
            If (Me.Width < 364) Then Me.Width = 364
        End If
    End Sub

    Private Sub txtAim_TextChanged(sender As Object, e As EventArgs) Handles txtAim.TextChanged
        CheckFields()
    End Sub

    Private Sub txtDistance_TextChanged(sender As Object, e As EventArgs) Handles txtDistance.TextChanged
        CheckFields()
    End Sub

    ''' <summary>
    ''' Opens its own connection, runs one UPDATE and returns the affected row count. The count
    ''' stays 0 if the connection string is empty, the connection does not open, or an
    ''' OleDbException is caught.
    ''' </summary>
    Private Function EditAim(ByVal strConn As String, ByVal strID As String, ByVal strAimName As String, ByVal strDistance As String, ByVal dtStartDate As Date, ByVal dtEndDate As Date) As Integer
        Dim oCmd As OleDbCommand
        Dim oConn As OleDbConnection
        Dim Rows As Integer = 0

        If Len(strConn) <> 0 Then
            oConn = New OleDbConnection
            oConn.ConnectionString = strConn
            oConn.Open()
            If oConn.State = ConnectionState.Open Then
                oCmd = New OleDbCommand
                oCmd.Connection = oConn
                oCmd.CommandType = CommandType.Text
                ' OleDb matches ? placeholders by position, so the parameters must be added in the
                ' same order as the columns in the SQL.
                oCmd.CommandText = "UPDATE Aims SET AimName = ?, Distance = ?, StartDate = ?, EndDate = ? WHERE ID = ?"
                oCmd.Parameters.Add("@AimName", OleDbType.VarWChar).Value = strAimName
                ' Val only reads a dot as a decimal point, so "12,5" becomes "12.5" and gives
                ' 12.5; unchanged it would stop at the comma and give 12.
                oCmd.Parameters.Add("@Distance", OleDbType.Double).Value = Val(strDistance.Replace(",", "."))
                ' Taking .Date drops the time of day, so both dates are stored at midnight.
                oCmd.Parameters.Add("@StartDate", OleDbType.Date).Value = dtStartDate.Date
                oCmd.Parameters.Add("@EndDate", OleDbType.Date).Value = dtEndDate.Date
                oCmd.Parameters.Add("@ID", OleDbType.Double).Value = Val(strID)

                Try
                    Rows = oCmd.ExecuteNonQuery()
                Catch oe As OleDbException
                    MessageBox.Show(oe.Message, "EditAim")
                End Try
                oCmd.Dispose()
                oConn.Close()
            End If
            oConn.Dispose()
        End If

        Return (Rows)
    End Function

    ''' <summary>
    ''' Fills the form from the first row whose ID matches. A missing row or a NULL column leaves
    ''' the matching control at its current value.
    ''' </summary>
    Private Sub GetAim(ByVal strConn As String, ByVal strAimID As String)
        Dim oCmd As OleDbCommand
        Dim oConn As OleDbConnection

        If Len(strConn) <> 0 Then
            oConn = New OleDbConnection
            oConn.ConnectionString = strConn
            oConn.Open()
            If oConn.State = ConnectionState.Open Then
                oCmd = New OleDbCommand
                oCmd.Connection = oConn
                oCmd.CommandType = CommandType.Text
                oCmd.CommandText = "SELECT * FROM Aims Where ID = ?"
                oCmd.Parameters.Add("@ID", OleDbType.Double).Value = Val(strAimID)
                Try
                    Dim oDR As OleDbDataReader = oCmd.ExecuteReader
                    If Not oDR.IsClosed Then
                        If oDR.HasRows Then
                            oDR.Read()
                            If (IsDBNull(oDR("AimName")) = False) Then Me.txtAim.Text = CStr(oDR("AimName"))
                            ' CStr follows the current culture, so a distance may show with a
                            ' comma; EditAim's comma replacement reads it back correctly.
                            If (IsDBNull(oDR("Distance")) = False) Then Me.txtDistance.Text = CStr(oDR("Distance"))
                            If (IsDBNull(oDR("StartDate")) = False) Then Me.dtpFrom.Value = CDate(oDR("StartDate"))
                            If (IsDBNull(oDR("EndDate")) = False) Then Me.dtpTo.Value = CDate(oDR("EndDate"))
                        End If
                        oDR.Close()
                    End If
                    oDR = Nothing
                Catch oe As OleDbException
                    MessageBox.Show(oe.Message, "GetAim")
                End Try
                oCmd.Dispose()
                oConn.Close()
            End If
            oConn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' OK is enabled only when name and distance are non-empty, distance is numeric and the end is
    ''' strictly later than the start. Every other case falls through to the disable.
    ''' </summary>
    Private Sub CheckFields()
        If ((Len(Me.txtAim.Text) > 0) And (Len(Me.txtDistance.Text) > 0)) Then
            If (IsNumeric(Me.txtDistance.Text) = True) Then
                ' The comparison includes each picker's time of day, so two equal values keep OK
                ' disabled.
                If (Me.dtpTo.Value > Me.dtpFrom.Value) Then
                    Me.cmdOK.Enabled = True
                    Return
                End If
            End If
        End If
        Me.cmdOK.Enabled = False
    End Sub

End Class
