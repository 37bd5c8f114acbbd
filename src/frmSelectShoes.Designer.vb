<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectShoes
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
        Me.lblShoes = New System.Windows.Forms.Label()
        Me.lvwShoes = New System.Windows.Forms.ListView()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblShoes
        '
        Me.lblShoes.AutoSize = True
        Me.lblShoes.Location = New System.Drawing.Point(12, 9)
        Me.lblShoes.Name = "lblShoes"
        Me.lblShoes.Size = New System.Drawing.Size(47, 13)
        Me.lblShoes.TabIndex = 0
        Me.lblShoes.Text = "Välj skor"
        '
        'lvwShoes
        '
        Me.lvwShoes.Location = New System.Drawing.Point(12, 25)
        Me.lvwShoes.Name = "lvwShoes"
        Me.lvwShoes.Size = New System.Drawing.Size(260, 150)
        Me.lvwShoes.TabIndex = 1
        Me.lvwShoes.UseCompatibleStateImageBehavior = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(164, 181)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 50)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Text = "Avbryt"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 181)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 50)
        Me.cmdOK.TabIndex = 22
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmSelectShoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 239)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lvwShoes)
        Me.Controls.Add(Me.lblShoes)
        Me.Name = "frmSelectShoes"
        Me.Text = "frmSelectShoes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblShoes As System.Windows.Forms.Label
    Friend WithEvents lvwShoes As System.Windows.Forms.ListView
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdOK As Button
End Class
