''' <summary>
''' Dialog that adds a route name and numeric distance to the Routes table, then reloads
''' frmAdd.cboRoute through EnumRoutes so the new route can be picked at once. The captions it shows
''' depend on the selected index of frmAdd.cboType at load, so frmAdd must already exist.
''' CheckFields runs on every edit and enables OK only when both boxes hold text and the distance is
''' numeric.
''' </summary>
Public Class frmRoute

    Private Sub AddRoute(ByVal sConn As String, _
    ByVal sRouteName As String, _
    ByVal sDistance As String)
        'Add new route
        Dim oConn As OleDb.OleDbConnection
        Dim oCmd As OleDb.OleDbCommand

        oConn = New OleDb.OleDbConnection
        oConn.ConnectionString = sConn
        oConn.Open()

        If oConn.State = ConnectionState.Open Then
            oCmd = New OleDb.OleDbCommand
            oCmd.Connection = oConn
            ' The placeholders are positional, so the order of the parameters must match the
            ' column order.
            oCmd.CommandText = "INSERT INTO Routes(RouteName, Distance) VALUES(?, ?)"
            oCmd.Parameters.AddWithValue("@RouteName", sRouteName)
            ' CDbl turns the distance text into a Double, and OK is only enabled for text that
            ' IsNumeric accepts; for example "12.5" is stored as 12.5.
            oCmd.Parameters.AddWithValue("@Distance", CDbl(sDistance))
            oCmd.ExecuteNonQuery()
            oCmd.Dispose()
            oConn.Close()
        End If
        oConn.Dispose()
    End Sub

    Private Sub CheckFields()
        'Check fields before enabling the OK button

        If (txtDistance.Text.Length > 0) And (txtRouteName.Text.Length > 0) Then
            ' Once both fields are non-empty, OK follows whether the distance parses as a number.
            cmdOK.Enabled = IsNumeric(txtDistance.Text)
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closed before it is disposed: under Mono a modal form disposed first never raises
        ' FormClosed, and the forms ShowDialog disabled stay disabled.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Add routes to the database
        AddRoute(frmMain.sConn, txtRouteName.Text, txtDistance.Text)

        'Update cboRoute in frmAdd
        EnumRoutes(frmMain.sConn, frmAdd.cboRoute)

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmRoute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 picks training wording and index 1 picks competition wording; any other index
        ' keeps the designer captions for the title and the name label.
        Select Case frmAdd.cboType.SelectedIndex
            Case 0  'Training
                Me.Text = My.Resources.String12
                lblRouteName.Text = My.Resources.String42
            Case 1  'Competition
                Me.Text = My.Resources.strAddCompetition
                lblRouteName.Text = My.Resources.strEnterCompetitionName
        End Select

        cmdOK.Enabled = False
        cmdOK.Text = My.Resources.strOK
        cmdCancel.Text = My.Resources.strCancel
        lblDistance.Text = My.Resources.strLength
    End Sub

    Private Sub frmRoute_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The minimum size of 360 by 140 keeps the stretched text boxes from becoming too narrow.
        If Me.Height < 140 Then Me.Height = 140
        If Me.Width < 360 Then Me.Width = 360

        ' The text boxes stretch to the form width minus the label's right edge and a 28-pixel
        ' margin; for example a 360-wide form with a label at 12 that is 100 wide gives 220.
        txtRouteName.Width = Me.Width - lblRouteName.Left - lblRouteName.Width - 28
        txtDistance.Width = txtRouteName.Width

    End Sub

    Private Sub txtDistance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDistance.TextChanged
        CheckFields()
    End Sub

    Private Sub txtRouteName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRouteName.TextChanged
        CheckFields()
    End Sub

End Class
