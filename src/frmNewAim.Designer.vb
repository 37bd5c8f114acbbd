<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNewAim
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtAim = New System.Windows.Forms.TextBox()
        Me.lblAim = New System.Windows.Forms.Label()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtAim
        '
        Me.txtAim.Location = New System.Drawing.Point(136, 12)
        Me.txtAim.Name = "txtAim"
        Me.txtAim.Size = New System.Drawing.Size(200, 20)
        Me.txtAim.TabIndex = 0
        '
        'lblAim
        '
        Me.lblAim.AutoSize = True
        Me.lblAim.Location = New System.Drawing.Point(12, 15)
        Me.lblAim.Name = "lblAim"
        Me.lblAim.Size = New System.Drawing.Size(78, 13)
        Me.lblAim.TabIndex = 1
        Me.lblAim.Text = "Namn på målet"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(136, 38)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(200, 20)
        Me.txtDistance.TabIndex = 2
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(12, 41)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(47, 13)
        Me.lblDistance.TabIndex = 3
        Me.lblDistance.Text = "Mål (km)"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(136, 64)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(200, 20)
        Me.dtpFrom.TabIndex = 4
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(12, 70)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(58, 13)
        Me.lblFrom.TabIndex = 5
        Me.lblFrom.Text = "Startdatum"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(136, 90)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(200, 20)
        Me.dtpTo.TabIndex = 6
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(12, 96)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(54, 13)
        Me.lblTo.TabIndex = 7
        Me.lblTo.Text = "Slutdatum"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(155, 116)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(134, 50)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Avbryt"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 116)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(134, 50)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmNewAim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 171)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.txtDistance)
        Me.Controls.Add(Me.lblAim)
        Me.Controls.Add(Me.txtAim)
        Me.Name = "frmNewAim"
        Me.Text = "frmNewAim"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtAim As TextBox
    Friend WithEvents lblAim As Label
    Friend WithEvents txtDistance As TextBox
    Friend WithEvents lblDistance As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents lblFrom As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdOK As Button
End Class
