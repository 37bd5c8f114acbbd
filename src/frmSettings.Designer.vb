<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblGarminConnectUsername = New System.Windows.Forms.Label()
        Me.txtGarminConnectUserName = New System.Windows.Forms.TextBox()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(155, 72)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(134, 50)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Avbryt"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 72)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(134, 50)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblGarminConnectUsername
        '
        Me.lblGarminConnectUsername.AutoSize = True
        Me.lblGarminConnectUsername.Location = New System.Drawing.Point(7, 49)
        Me.lblGarminConnectUsername.Name = "lblGarminConnectUsername"
        Me.lblGarminConnectUsername.Size = New System.Drawing.Size(167, 13)
        Me.lblGarminConnectUsername.TabIndex = 27
        Me.lblGarminConnectUsername.Text = "Användarnamn på Garmin Connect"
        '
        'txtGarminConnectUserName
        '
        Me.txtGarminConnectUserName.Location = New System.Drawing.Point(180, 46)
        Me.txtGarminConnectUserName.Name = "txtGarminConnectUserName"
        Me.txtGarminConnectUserName.Size = New System.Drawing.Size(148, 20)
        Me.txtGarminConnectUserName.TabIndex = 1
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Location = New System.Drawing.Point(12, 12)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(175, 17)
        Me.chkUpdate.TabIndex = 0
        Me.chkUpdate.Text = "Kontrollera uppdatering vid start"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 134)
        Me.Controls.Add(Me.chkUpdate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblGarminConnectUsername)
        Me.Controls.Add(Me.txtGarminConnectUserName)
        Me.Name = "frmSettings"
        Me.Text = "frmSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblGarminConnectUsername As System.Windows.Forms.Label
    Friend WithEvents txtGarminConnectUserName As System.Windows.Forms.TextBox
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
End Class
