<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdd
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
        Me.lblType = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtp = New System.Windows.Forms.DateTimePicker()
        Me.lblRoute = New System.Windows.Forms.Label()
        Me.cboRoute = New System.Windows.Forms.ComboBox()
        Me.cmdRoute = New System.Windows.Forms.Button()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.cboHours = New System.Windows.Forms.ComboBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.cboMinutes = New System.Windows.Forms.ComboBox()
        Me.cboSeconds = New System.Windows.Forms.ComboBox()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.cboCountries = New System.Windows.Forms.ComboBox()
        Me.lblDivision = New System.Windows.Forms.Label()
        Me.cboDivision = New System.Windows.Forms.ComboBox()
        Me.txtDivisionPosition = New System.Windows.Forms.TextBox()
        Me.lblDivisionPosition = New System.Windows.Forms.Label()
        Me.txtOverallPosition = New System.Windows.Forms.TextBox()
        Me.lblOverallPosition = New System.Windows.Forms.Label()
        Me.lblShoes = New System.Windows.Forms.Label()
        Me.cboShoes = New System.Windows.Forms.ComboBox()
        Me.cboOrganizer = New System.Windows.Forms.ComboBox()
        Me.lblOrganizer = New System.Windows.Forms.Label()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnGarminConnect = New System.Windows.Forms.Button()
        Me.btnCountry = New System.Windows.Forms.Button()
        Me.chkVirtual = New System.Windows.Forms.CheckBox()
        Me.lblHiddenComment = New System.Windows.Forms.Label()
        Me.txtHiddenComment = New System.Windows.Forms.TextBox()
        Me.txtImagePath = New System.Windows.Forms.TextBox()
        Me.lblImagePath = New System.Windows.Forms.Label()
        Me.txtThumbnailPath = New System.Windows.Forms.TextBox()
        Me.lblThumbnailPath = New System.Windows.Forms.Label()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(14, 10)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(26, 15)
        Me.lblType.TabIndex = 0
        Me.lblType.Text = "Typ"
        '
        'cboType
        '
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(148, 7)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(181, 23)
        Me.cboType.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(14, 45)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(43, 13)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Datum"
        '
        'dtp
        '
        Me.dtp.Location = New System.Drawing.Point(148, 38)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(181, 21)
        Me.dtp.TabIndex = 1
        '
        'lblRoute
        '
        Me.lblRoute.AutoSize = True
        Me.lblRoute.Location = New System.Drawing.Point(14, 72)
        Me.lblRoute.Name = "lblRoute"
        Me.lblRoute.Size = New System.Drawing.Size(62, 15)
        Me.lblRoute.TabIndex = 4
        Me.lblRoute.Text = "Välj runda"
        '
        'cboRoute
        '
        Me.cboRoute.FormattingEnabled = True
        Me.cboRoute.Location = New System.Drawing.Point(148, 68)
        Me.cboRoute.Name = "cboRoute"
        Me.cboRoute.Size = New System.Drawing.Size(181, 23)
        Me.cboRoute.TabIndex = 2
        '
        'cmdRoute
        '
        Me.cmdRoute.Location = New System.Drawing.Point(337, 66)
        Me.cmdRoute.Name = "cmdRoute"
        Me.cmdRoute.Size = New System.Drawing.Size(133, 25)
        Me.cmdRoute.TabIndex = 3
        Me.cmdRoute.Text = "Ny runda..."
        Me.cmdRoute.UseVisualStyleBackColor = True
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDistance.Location = New System.Drawing.Point(14, 103)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(70, 13)
        Me.lblDistance.TabIndex = 7
        Me.lblDistance.Text = "Distans (m)"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(148, 99)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(181, 21)
        Me.txtDistance.TabIndex = 4
        '
        'cboHours
        '
        Me.cboHours.FormattingEnabled = True
        Me.cboHours.Location = New System.Drawing.Point(148, 129)
        Me.cboHours.Name = "cboHours"
        Me.cboHours.Size = New System.Drawing.Size(57, 23)
        Me.cboHours.TabIndex = 6
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(14, 133)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(89, 15)
        Me.lblTime.TabIndex = 9
        Me.lblTime.Text = "Tid (hh:mm:ss)"
        '
        'cboMinutes
        '
        Me.cboMinutes.FormattingEnabled = True
        Me.cboMinutes.Location = New System.Drawing.Point(210, 129)
        Me.cboMinutes.Name = "cboMinutes"
        Me.cboMinutes.Size = New System.Drawing.Size(57, 23)
        Me.cboMinutes.TabIndex = 7
        '
        'cboSeconds
        '
        Me.cboSeconds.FormattingEnabled = True
        Me.cboSeconds.Location = New System.Drawing.Point(272, 129)
        Me.cboSeconds.Name = "cboSeconds"
        Me.cboSeconds.Size = New System.Drawing.Size(57, 23)
        Me.cboSeconds.TabIndex = 8
        '
        'cboLocation
        '
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(148, 160)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(181, 23)
        Me.cboLocation.TabIndex = 10
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(14, 164)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(34, 15)
        Me.lblLocation.TabIndex = 11
        Me.lblLocation.Text = "Plats"
        '
        'cmdOK
        '
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdOK.Location = New System.Drawing.Point(18, 557)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(130, 41)
        Me.cmdOK.TabIndex = 23
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancel.Location = New System.Drawing.Point(197, 557)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(132, 41)
        Me.cmdCancel.TabIndex = 24
        Me.cmdCancel.Text = "Avbryt"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(148, 343)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(181, 46)
        Me.txtComment.TabIndex = 17
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(14, 346)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(67, 15)
        Me.lblComment.TabIndex = 15
        Me.lblComment.Text = "Anteckning"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(14, 195)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(35, 15)
        Me.lblCountry.TabIndex = 17
        Me.lblCountry.Text = "Land"
        '
        'cboCountries
        '
        Me.cboCountries.FormattingEnabled = True
        Me.cboCountries.Location = New System.Drawing.Point(148, 192)
        Me.cboCountries.Name = "cboCountries"
        Me.cboCountries.Size = New System.Drawing.Size(181, 23)
        Me.cboCountries.TabIndex = 11
        '
        'lblDivision
        '
        Me.lblDivision.AutoSize = True
        Me.lblDivision.Location = New System.Drawing.Point(14, 226)
        Me.lblDivision.Name = "lblDivision"
        Me.lblDivision.Size = New System.Drawing.Size(37, 15)
        Me.lblDivision.TabIndex = 19
        Me.lblDivision.Text = "Klass"
        '
        'cboDivision
        '
        Me.cboDivision.FormattingEnabled = True
        Me.cboDivision.Location = New System.Drawing.Point(148, 223)
        Me.cboDivision.Name = "cboDivision"
        Me.cboDivision.Size = New System.Drawing.Size(181, 23)
        Me.cboDivision.TabIndex = 13
        '
        'txtDivisionPosition
        '
        Me.txtDivisionPosition.Location = New System.Drawing.Point(148, 254)
        Me.txtDivisionPosition.Name = "txtDivisionPosition"
        Me.txtDivisionPosition.Size = New System.Drawing.Size(181, 21)
        Me.txtDivisionPosition.TabIndex = 14
        '
        'lblDivisionPosition
        '
        Me.lblDivisionPosition.AutoSize = True
        Me.lblDivisionPosition.Location = New System.Drawing.Point(14, 257)
        Me.lblDivisionPosition.Name = "lblDivisionPosition"
        Me.lblDivisionPosition.Size = New System.Drawing.Size(88, 15)
        Me.lblDivisionPosition.TabIndex = 21
        Me.lblDivisionPosition.Text = "Klassplacering"
        '
        'txtOverallPosition
        '
        Me.txtOverallPosition.Location = New System.Drawing.Point(148, 284)
        Me.txtOverallPosition.Name = "txtOverallPosition"
        Me.txtOverallPosition.Size = New System.Drawing.Size(181, 21)
        Me.txtOverallPosition.TabIndex = 15
        '
        'lblOverallPosition
        '
        Me.lblOverallPosition.AutoSize = True
        Me.lblOverallPosition.Location = New System.Drawing.Point(14, 287)
        Me.lblOverallPosition.Name = "lblOverallPosition"
        Me.lblOverallPosition.Size = New System.Drawing.Size(85, 15)
        Me.lblOverallPosition.TabIndex = 23
        Me.lblOverallPosition.Text = "Totalplacering"
        '
        'lblShoes
        '
        Me.lblShoes.AutoSize = True
        Me.lblShoes.Location = New System.Drawing.Point(15, 531)
        Me.lblShoes.Name = "lblShoes"
        Me.lblShoes.Size = New System.Drawing.Size(32, 15)
        Me.lblShoes.TabIndex = 25
        Me.lblShoes.Text = "Skor"
        '
        'cboShoes
        '
        Me.cboShoes.FormattingEnabled = True
        Me.cboShoes.Location = New System.Drawing.Point(148, 528)
        Me.cboShoes.Name = "cboShoes"
        Me.cboShoes.Size = New System.Drawing.Size(181, 23)
        Me.cboShoes.TabIndex = 22
        '
        'cboOrganizer
        '
        Me.cboOrganizer.FormattingEnabled = True
        Me.cboOrganizer.Location = New System.Drawing.Point(148, 314)
        Me.cboOrganizer.Name = "cboOrganizer"
        Me.cboOrganizer.Size = New System.Drawing.Size(181, 23)
        Me.cboOrganizer.TabIndex = 16
        '
        'lblOrganizer
        '
        Me.lblOrganizer.AutoSize = True
        Me.lblOrganizer.Location = New System.Drawing.Point(14, 317)
        Me.lblOrganizer.Name = "lblOrganizer"
        Me.lblOrganizer.Size = New System.Drawing.Size(54, 15)
        Me.lblOrganizer.TabIndex = 27
        Me.lblOrganizer.Text = "Arrangör"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(337, 97)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(133, 25)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "Importera..."
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnGarminConnect
        '
        Me.btnGarminConnect.Location = New System.Drawing.Point(337, 128)
        Me.btnGarminConnect.Name = "btnGarminConnect"
        Me.btnGarminConnect.Size = New System.Drawing.Size(133, 25)
        Me.btnGarminConnect.TabIndex = 9
        Me.btnGarminConnect.Text = "Garmin Connect..."
        Me.btnGarminConnect.UseVisualStyleBackColor = True
        '
        'btnCountry
        '
        Me.btnCountry.Location = New System.Drawing.Point(337, 192)
        Me.btnCountry.Name = "btnCountry"
        Me.btnCountry.Size = New System.Drawing.Size(133, 25)
        Me.btnCountry.TabIndex = 12
        Me.btnCountry.Text = "Välj land..."
        Me.btnCountry.UseVisualStyleBackColor = True
        '
        'chkVirtual
        '
        Me.chkVirtual.AutoSize = True
        Me.chkVirtual.Location = New System.Drawing.Point(337, 9)
        Me.chkVirtual.Name = "chkVirtual"
        Me.chkVirtual.Size = New System.Drawing.Size(93, 19)
        Me.chkVirtual.TabIndex = 28
        Me.chkVirtual.Text = "Virtuellt lopp"
        Me.chkVirtual.UseVisualStyleBackColor = True
        '
        'lblHiddenComment
        '
        Me.lblHiddenComment.AutoSize = True
        Me.lblHiddenComment.Location = New System.Drawing.Point(15, 398)
        Me.lblHiddenComment.Name = "lblHiddenComment"
        Me.lblHiddenComment.Size = New System.Drawing.Size(96, 15)
        Me.lblHiddenComment.TabIndex = 29
        Me.lblHiddenComment.Text = "Dold anteckning"
        '
        'txtHiddenComment
        '
        Me.txtHiddenComment.Location = New System.Drawing.Point(148, 395)
        Me.txtHiddenComment.Multiline = True
        Me.txtHiddenComment.Name = "txtHiddenComment"
        Me.txtHiddenComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHiddenComment.Size = New System.Drawing.Size(181, 46)
        Me.txtHiddenComment.TabIndex = 18
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(148, 447)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(181, 21)
        Me.txtImagePath.TabIndex = 19
        '
        'lblImagePath
        '
        Me.lblImagePath.AutoSize = True
        Me.lblImagePath.Location = New System.Drawing.Point(14, 450)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(85, 15)
        Me.lblImagePath.TabIndex = 32
        Me.lblImagePath.Text = "Sökväg till bild"
        '
        'txtThumbnailPath
        '
        Me.txtThumbnailPath.Location = New System.Drawing.Point(148, 474)
        Me.txtThumbnailPath.Name = "txtThumbnailPath"
        Me.txtThumbnailPath.Size = New System.Drawing.Size(181, 21)
        Me.txtThumbnailPath.TabIndex = 20
        '
        'lblThumbnailPath
        '
        Me.lblThumbnailPath.AutoSize = True
        Me.lblThumbnailPath.Location = New System.Drawing.Point(14, 477)
        Me.lblThumbnailPath.Name = "lblThumbnailPath"
        Me.lblThumbnailPath.Size = New System.Drawing.Size(128, 15)
        Me.lblThumbnailPath.TabIndex = 34
        Me.lblThumbnailPath.Text = "Sökväg till miniatyrbild"
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(14, 504)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(57, 15)
        Me.lblUrl.TabIndex = 36
        Me.lblUrl.Text = "Hemsida"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(148, 501)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(181, 21)
        Me.txtUrl.TabIndex = 21
        '
        'frmAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 608)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.lblThumbnailPath)
        Me.Controls.Add(Me.txtThumbnailPath)
        Me.Controls.Add(Me.lblImagePath)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.lblHiddenComment)
        Me.Controls.Add(Me.txtHiddenComment)
        Me.Controls.Add(Me.chkVirtual)
        Me.Controls.Add(Me.btnCountry)
        Me.Controls.Add(Me.btnGarminConnect)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.lblOrganizer)
        Me.Controls.Add(Me.cboOrganizer)
        Me.Controls.Add(Me.lblShoes)
        Me.Controls.Add(Me.cboShoes)
        Me.Controls.Add(Me.txtOverallPosition)
        Me.Controls.Add(Me.lblOverallPosition)
        Me.Controls.Add(Me.txtDivisionPosition)
        Me.Controls.Add(Me.lblDivisionPosition)
        Me.Controls.Add(Me.lblDivision)
        Me.Controls.Add(Me.cboDivision)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cboCountries)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.cboSeconds)
        Me.Controls.Add(Me.cboMinutes)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.cboHours)
        Me.Controls.Add(Me.txtDistance)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.cmdRoute)
        Me.Controls.Add(Me.cboRoute)
        Me.Controls.Add(Me.lblRoute)
        Me.Controls.Add(Me.dtp)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.lblType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAdd"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRoute As System.Windows.Forms.Label
    Friend WithEvents cboRoute As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRoute As System.Windows.Forms.Button
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents cboHours As System.Windows.Forms.ComboBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents cboMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents cboSeconds As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents cboCountries As System.Windows.Forms.ComboBox
    Friend WithEvents lblDivision As System.Windows.Forms.Label
    Friend WithEvents cboDivision As System.Windows.Forms.ComboBox
    Friend WithEvents txtDivisionPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblDivisionPosition As System.Windows.Forms.Label
    Friend WithEvents txtOverallPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblOverallPosition As System.Windows.Forms.Label
    Friend WithEvents lblShoes As System.Windows.Forms.Label
    Friend WithEvents cboShoes As System.Windows.Forms.ComboBox
    Friend WithEvents cboOrganizer As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrganizer As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnGarminConnect As System.Windows.Forms.Button
    Friend WithEvents btnCountry As System.Windows.Forms.Button
    Friend WithEvents chkVirtual As System.Windows.Forms.CheckBox
    Friend WithEvents lblHiddenComment As System.Windows.Forms.Label
    Friend WithEvents txtHiddenComment As TextBox
    Friend WithEvents txtImagePath As TextBox
    Friend WithEvents lblImagePath As Label
    Friend WithEvents txtThumbnailPath As TextBox
    Friend WithEvents lblThumbnailPath As Label
    Friend WithEvents lblUrl As Label
    Friend WithEvents txtUrl As TextBox
End Class
