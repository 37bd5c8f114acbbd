<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivities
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivities))
        Me.lvwActivities = New System.Windows.Forms.ListView()
        Me.tsActivities = New System.Windows.Forms.ToolStrip()
        Me.picGarminConnect = New System.Windows.Forms.PictureBox()
        CType(Me.picGarminConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwActivities
        '
        Me.lvwActivities.Location = New System.Drawing.Point(12, 41)
        Me.lvwActivities.Name = "lvwActivities"
        Me.lvwActivities.Size = New System.Drawing.Size(376, 208)
        Me.lvwActivities.TabIndex = 0
        Me.lvwActivities.UseCompatibleStateImageBehavior = False
        '
        'tsActivities
        '
        Me.tsActivities.Location = New System.Drawing.Point(0, 0)
        Me.tsActivities.Name = "tsActivities"
        Me.tsActivities.Size = New System.Drawing.Size(424, 25)
        Me.tsActivities.TabIndex = 1
        Me.tsActivities.Text = "ToolStrip1"
        '
        'picGarminConnect
        '
        Me.picGarminConnect.Image = CType(resources.GetObject("picGarminConnect.Image"), System.Drawing.Image)
        Me.picGarminConnect.Location = New System.Drawing.Point(12, 255)
        Me.picGarminConnect.Name = "picGarminConnect"
        Me.picGarminConnect.Size = New System.Drawing.Size(376, 70)
        Me.picGarminConnect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGarminConnect.TabIndex = 2
        Me.picGarminConnect.TabStop = False
        '
        'frmActivities
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 337)
        Me.Controls.Add(Me.picGarminConnect)
        Me.Controls.Add(Me.tsActivities)
        Me.Controls.Add(Me.lvwActivities)
        Me.Name = "frmActivities"
        Me.Text = "frmGarminHistory"
        CType(Me.picGarminConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lvwActivities As System.Windows.Forms.ListView
    Friend WithEvents tsActivities As System.Windows.Forms.ToolStrip
    Friend WithEvents picGarminConnect As System.Windows.Forms.PictureBox
End Class
