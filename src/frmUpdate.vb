Imports System.Data.OleDb
Imports System.IO
Imports System.Net

Public Class frmUpdate
    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' This button is only visible after a successful download; it sets the main form's shutdown
    ''' flag before closing.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        frmMain.bolShutdown = True
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        UpdateVersion()
    End Sub

    Private Sub frmUpdate_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = Application.ProductName
        btnOK.Visible = False
    End Sub

    ''' <summary>
    ''' Holds the dialog at a fixed 320 by 120 whenever it is not minimized.
    ''' </summary>
    Private Sub frmUpdate_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        If Me.Width <> 320 Then
            Me.Width = 320
        End If
        If Me.Height <> 120 Then
            Me.Height = 120
        End If
    End Sub

    ''' <summary>
    ''' Renames the running executable to a .old backup, downloads the new executable from the
    ''' UpdateUrl setting into the executable's folder, and on success swaps the Yes and No buttons
    ''' for OK. DoEvents after each label change lets the status repaint, since all of this runs on
    ''' the UI thread.
    ''' </summary>
    Private Sub UpdateVersion()
        Dim source As String
        Dim strDownloadPath As String
        lblStatus.Text = "Säkerhetskopierar " & Application.ProductName & "..."
        Application.DoEvents()
        Threading.Thread.Sleep(1000)
        ' Renaming frees the executable's path so the download can be written there.
        File.Move(Application.ExecutablePath, Application.ExecutablePath & ".old")
        Threading.Thread.Sleep(1000)
        If File.Exists(Application.ExecutablePath & ".old") Then
            lblStatus.Text = Application.ProductName & " säkerhetskopierad..."
        Else
            lblStatus.Text = "Misslyckades säkerhetskopiera..."
        End If
        Application.DoEvents()
        Threading.Thread.Sleep(1000)

        source = My.Settings.UpdateUrl & "Joggaren.exe"
        strDownloadPath = Path.GetDirectoryName(Application.ExecutablePath) + "\Joggaren.exe"
        Try
            Dim Client As New WebClient()
            ' A file still at the download path means nothing was freed, so the download is
            ' skipped and only a message is shown.
            If Not (File.Exists(strDownloadPath)) Then
                lblStatus.Text = "Laddar ner ny version..."
                Application.DoEvents()
                Client.DownloadFile(source, strDownloadPath)
                Threading.Thread.Sleep(1000)
                If File.Exists(strDownloadPath) Then
                    lblStatus.Text = "Ny version nedladdad. Starta om programmet."
                    Application.DoEvents()
                    btnNo.Visible = False
                    btnYes.Visible = False
                    btnOK.Visible = True
                End If
            Else
                lblStatus.Text = "Den gamla versionen finns fortfarande kvar..."
                Application.DoEvents()
                Threading.Thread.Sleep(1000)
            End If
            Client.Dispose()

        Catch ex As HttpListenerException
            lblStatus.Text = ex.Message
        Catch ex As Exception
            lblStatus.Text = ex.Message
        End Try
        ' A failed download puts the running program back from its backup.
        If Not File.Exists(Application.ExecutablePath) Then File.Move(Application.ExecutablePath & ".old", Application.ExecutablePath)
    End Sub
End Class
