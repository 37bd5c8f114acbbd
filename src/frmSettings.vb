''' <summary>
''' Settings dialog that edits the update-check flag and a Garmin Connect user name. On load, the
''' flag comes from My.Settings and the user name is read through GetSettings with the main form's
''' connection string. OK starts disabled, and filling the text box fires TextChanged, which enables
''' OK only when the name is non-empty, so a blank name can't be saved. OK writes the name through
''' SaveSettings to the database and copies both values into My.Settings. Cancel closes without
''' saving.
''' </summary>
Public Class frmSettings
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        'Save the settings
        SaveSettings(frmMain.sConn, Me.txtGarminConnectUserName.Text)
        My.Settings.UpdateCheck = Me.chkUpdate.Checked
        My.Settings.GarminConnectUsername = Me.txtGarminConnectUserName.Text

        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sGarminConnectUserName As String = ""

        With Me
            .Text = "Inställningar"
            .cmdOK.Image = My.Resources.Check16.ToBitmap
            .cmdOK.Enabled = False
            .cmdCancel.Image = My.Resources.Cancel16.ToBitmap
            .chkUpdate.Checked = My.Settings.UpdateCheck
            GetSettings(frmMain.sConn, sGarminConnectUserName)
            .txtGarminConnectUserName.Text = sGarminConnectUserName
        End With
    End Sub

    Private Sub frmSettings_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        If Me.Height < 136 Then
            Me.Height = 136
        End If
        If Me.Width < 360 Then
            Me.Width = 360
        End If
    End Sub

    Private Sub txtGarminConnectUserName_TextChanged(sender As Object, e As EventArgs) Handles txtGarminConnectUserName.TextChanged
        If Len(Me.txtGarminConnectUserName.Text) > 0 Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub
End Class
