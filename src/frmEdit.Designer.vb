<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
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
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.dtp = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.cmdRoute = New System.Windows.Forms.Button()
        Me.cboRoute = New System.Windows.Forms.ComboBox()
        Me.lblRoute = New System.Windows.Forms.Label()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.cboSeconds = New System.Windows.Forms.ComboBox()
        Me.cboMinutes = New System.Windows.Forms.ComboBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.cboHours = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtOverallPosition = New System.Windows.Forms.TextBox()
        Me.lblOverallPosition = New System.Windows.Forms.Label()
        Me.txtDivisionPosition = New System.Windows.Forms.TextBox()
        Me.lblDivisionPosition = New System.Windows.Forms.Label()
        Me.lblDivision = New System.Windows.Forms.Label()
        Me.cboDivision = New System.Windows.Forms.ComboBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.cboCountries = New System.Windows.Forms.ComboBox()
        Me.lblShoes = New System.Windows.Forms.Label()
        Me.cboOrganizer = New System.Windows.Forms.ComboBox()
        Me.lblOrganizer = New System.Windows.Forms.Label()
        Me.btnShoes = New System.Windows.Forms.Button()
        Me.txtShoes = New System.Windows.Forms.TextBox()
        Me.btnCountry = New System.Windows.Forms.Button()
        Me.chkVirtual = New System.Windows.Forms.CheckBox()
        Me.lblHiddenComment = New System.Windows.Forms.Label()
        Me.txtHiddenComment = New System.Windows.Forms.TextBox()
        Me.lblThumbnailPath = New System.Windows.Forms.Label()
        Me.txtThumbnailPath = New System.Windows.Forms.TextBox()
        Me.lblImagePath = New System.Windows.Forms.Label()
        Me.txtImagePath = New System.Windows.Forms.TextBox()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboType
        '
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(127, 6)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(225, 21)
        Me.cboType.TabIndex = 2
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(12, 9)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(25, 13)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "Typ"
        '
        'dtp
        '
        Me.dtp.Location = New System.Drawing.Point(127, 33)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(225, 20)
        Me.dtp.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 39)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(38, 13)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Datum"
        '
        'cmdRoute
        '
        Me.cmdRoute.Location = New System.Drawing.Point(358, 60)
        Me.cmdRoute.Name = "cmdRoute"
        Me.cmdRoute.Size = New System.Drawing.Size(74, 22)
        Me.cmdRoute.TabIndex = 9
        Me.cmdRoute.Text = "Rundor..."
        Me.cmdRoute.UseVisualStyleBackColor = True
        '
        'cboRoute
        '
        Me.cboRoute.FormattingEnabled = True
        Me.cboRoute.Location = New System.Drawing.Point(127, 59)
        Me.cboRoute.Name = "cboRoute"
        Me.cboRoute.Size = New System.Drawing.Size(225, 21)
        Me.cboRoute.TabIndex = 7
        '
        'lblRoute
        '
        Me.lblRoute.AutoSize = True
        Me.lblRoute.Location = New System.Drawing.Point(12, 62)
        Me.lblRoute.Name = "lblRoute"
        Me.lblRoute.Size = New System.Drawing.Size(54, 13)
        Me.lblRoute.TabIndex = 8
        Me.lblRoute.Text = "Välj runda"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(127, 86)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(225, 20)
        Me.txtDistance.TabIndex = 10
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(12, 89)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(59, 13)
        Me.lblDistance.TabIndex = 11
        Me.lblDistance.Text = "Distans (m)"
        '
        'cboSeconds
        '
        Me.cboSeconds.FormattingEnabled = True
        Me.cboSeconds.Location = New System.Drawing.Point(233, 112)
        Me.cboSeconds.Name = "cboSeconds"
        Me.cboSeconds.Size = New System.Drawing.Size(119, 21)
        Me.cboSeconds.TabIndex = 14
        '
        'cboMinutes
        '
        Me.cboMinutes.FormattingEnabled = True
        Me.cboMinutes.Location = New System.Drawing.Point(180, 112)
        Me.cboMinutes.Name = "cboMinutes"
        Me.cboMinutes.Size = New System.Drawing.Size(50, 21)
        Me.cboMinutes.TabIndex = 13
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(12, 115)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(75, 13)
        Me.lblTime.TabIndex = 15
        Me.lblTime.Text = "Tid (hh:mm:ss)"
        '
        'cboHours
        '
        Me.cboHours.FormattingEnabled = True
        Me.cboHours.Location = New System.Drawing.Point(127, 112)
        Me.cboHours.Name = "cboHours"
        Me.cboHours.Size = New System.Drawing.Size(50, 21)
        Me.cboHours.TabIndex = 12
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(12, 142)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(30, 13)
        Me.lblLocation.TabIndex = 17
        Me.lblLocation.Text = "Plats"
        '
        'cboLocation
        '
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(127, 139)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(225, 21)
        Me.cboLocation.TabIndex = 16
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 302)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(61, 13)
        Me.lblComment.TabIndex = 19
        Me.lblComment.Text = "Anteckning"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(127, 299)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(225, 40)
        Me.txtComment.TabIndex = 18
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(149, 497)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(134, 50)
        Me.cmdCancel.TabIndex = 48
        Me.cmdCancel.Text = "Avbryt"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(9, 497)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(134, 50)
        Me.cmdOK.TabIndex = 47
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txtOverallPosition
        '
        Me.txtOverallPosition.Location = New System.Drawing.Point(127, 246)
        Me.txtOverallPosition.Name = "txtOverallPosition"
        Me.txtOverallPosition.Size = New System.Drawing.Size(225, 20)
        Me.txtOverallPosition.TabIndex = 30
        '
        'lblOverallPosition
        '
        Me.lblOverallPosition.AutoSize = True
        Me.lblOverallPosition.Location = New System.Drawing.Point(12, 249)
        Me.lblOverallPosition.Name = "lblOverallPosition"
        Me.lblOverallPosition.Size = New System.Drawing.Size(74, 13)
        Me.lblOverallPosition.TabIndex = 31
        Me.lblOverallPosition.Text = "Totalplacering"
        '
        'txtDivisionPosition
        '
        Me.txtDivisionPosition.Location = New System.Drawing.Point(127, 220)
        Me.txtDivisionPosition.Name = "txtDivisionPosition"
        Me.txtDivisionPosition.Size = New System.Drawing.Size(225, 20)
        Me.txtDivisionPosition.TabIndex = 28
        '
        'lblDivisionPosition
        '
        Me.lblDivisionPosition.AutoSize = True
        Me.lblDivisionPosition.Location = New System.Drawing.Point(12, 223)
        Me.lblDivisionPosition.Name = "lblDivisionPosition"
        Me.lblDivisionPosition.Size = New System.Drawing.Size(75, 13)
        Me.lblDivisionPosition.TabIndex = 29
        Me.lblDivisionPosition.Text = "Klassplacering"
        '
        'lblDivision
        '
        Me.lblDivision.AutoSize = True
        Me.lblDivision.Location = New System.Drawing.Point(12, 196)
        Me.lblDivision.Name = "lblDivision"
        Me.lblDivision.Size = New System.Drawing.Size(32, 13)
        Me.lblDivision.TabIndex = 27
        Me.lblDivision.Text = "Klass"
        '
        'cboDivision
        '
        Me.cboDivision.FormattingEnabled = True
        Me.cboDivision.Location = New System.Drawing.Point(127, 193)
        Me.cboDivision.Name = "cboDivision"
        Me.cboDivision.Size = New System.Drawing.Size(225, 21)
        Me.cboDivision.TabIndex = 26
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(12, 169)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(31, 13)
        Me.lblCountry.TabIndex = 25
        Me.lblCountry.Text = "Land"
        '
        'cboCountries
        '
        Me.cboCountries.FormattingEnabled = True
        Me.cboCountries.Location = New System.Drawing.Point(127, 166)
        Me.cboCountries.Name = "cboCountries"
        Me.cboCountries.Size = New System.Drawing.Size(225, 21)
        Me.cboCountries.TabIndex = 24
        '
        'lblShoes
        '
        Me.lblShoes.AutoSize = True
        Me.lblShoes.Location = New System.Drawing.Point(12, 473)
        Me.lblShoes.Name = "lblShoes"
        Me.lblShoes.Size = New System.Drawing.Size(29, 13)
        Me.lblShoes.TabIndex = 33
        Me.lblShoes.Text = "Skor"
        '
        'cboOrganizer
        '
        Me.cboOrganizer.FormattingEnabled = True
        Me.cboOrganizer.Location = New System.Drawing.Point(127, 272)
        Me.cboOrganizer.Name = "cboOrganizer"
        Me.cboOrganizer.Size = New System.Drawing.Size(225, 21)
        Me.cboOrganizer.TabIndex = 34
        '
        'lblOrganizer
        '
        Me.lblOrganizer.AutoSize = True
        Me.lblOrganizer.Location = New System.Drawing.Point(12, 275)
        Me.lblOrganizer.Name = "lblOrganizer"
        Me.lblOrganizer.Size = New System.Drawing.Size(47, 13)
        Me.lblOrganizer.TabIndex = 35
        Me.lblOrganizer.Text = "Arrangör"
        '
        'btnShoes
        '
        Me.btnShoes.Location = New System.Drawing.Point(358, 473)
        Me.btnShoes.Name = "btnShoes"
        Me.btnShoes.Size = New System.Drawing.Size(74, 22)
        Me.btnShoes.TabIndex = 46
        Me.btnShoes.Text = "Skor..."
        Me.btnShoes.UseVisualStyleBackColor = True
        '
        'txtShoes
        '
        Me.txtShoes.Location = New System.Drawing.Point(127, 470)
        Me.txtShoes.Name = "txtShoes"
        Me.txtShoes.Size = New System.Drawing.Size(225, 20)
        Me.txtShoes.TabIndex = 45
        '
        'btnCountry
        '
        Me.btnCountry.Location = New System.Drawing.Point(358, 166)
        Me.btnCountry.Name = "btnCountry"
        Me.btnCountry.Size = New System.Drawing.Size(74, 25)
        Me.btnCountry.TabIndex = 38
        Me.btnCountry.Text = "Välj land..."
        Me.btnCountry.UseVisualStyleBackColor = True
        '
        'chkVirtual
        '
        Me.chkVirtual.AutoSize = True
        Me.chkVirtual.Location = New System.Drawing.Point(358, 11)
        Me.chkVirtual.Name = "chkVirtual"
        Me.chkVirtual.Size = New System.Drawing.Size(83, 17)
        Me.chkVirtual.TabIndex = 39
        Me.chkVirtual.Text = "Virtuellt lopp"
        Me.chkVirtual.UseVisualStyleBackColor = True
        '
        'lblHiddenComment
        '
        Me.lblHiddenComment.AutoSize = True
        Me.lblHiddenComment.Location = New System.Drawing.Point(12, 348)
        Me.lblHiddenComment.Name = "lblHiddenComment"
        Me.lblHiddenComment.Size = New System.Drawing.Size(85, 13)
        Me.lblHiddenComment.TabIndex = 41
        Me.lblHiddenComment.Text = "Dold anteckning"
        '
        'txtHiddenComment
        '
        Me.txtHiddenComment.Location = New System.Drawing.Point(127, 345)
        Me.txtHiddenComment.Multiline = True
        Me.txtHiddenComment.Name = "txtHiddenComment"
        Me.txtHiddenComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHiddenComment.Size = New System.Drawing.Size(225, 40)
        Me.txtHiddenComment.TabIndex = 40
        '
        'lblThumbnailPath
        '
        Me.lblThumbnailPath.AutoSize = True
        Me.lblThumbnailPath.Location = New System.Drawing.Point(12, 421)
        Me.lblThumbnailPath.Name = "lblThumbnailPath"
        Me.lblThumbnailPath.Size = New System.Drawing.Size(110, 13)
        Me.lblThumbnailPath.TabIndex = 45
        Me.lblThumbnailPath.Text = "Sökväg till miniatyrbild"
        '
        'txtThumbnailPath
        '
        Me.txtThumbnailPath.Location = New System.Drawing.Point(127, 418)
        Me.txtThumbnailPath.Name = "txtThumbnailPath"
        Me.txtThumbnailPath.Size = New System.Drawing.Size(225, 20)
        Me.txtThumbnailPath.TabIndex = 43
        '
        'lblImagePath
        '
        Me.lblImagePath.AutoSize = True
        Me.lblImagePath.Location = New System.Drawing.Point(12, 394)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(75, 13)
        Me.lblImagePath.TabIndex = 44
        Me.lblImagePath.Text = "Sökväg till bild"
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(127, 391)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(225, 20)
        Me.txtImagePath.TabIndex = 42
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(12, 447)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(48, 13)
        Me.lblUrl.TabIndex = 47
        Me.lblUrl.Text = "Hemsida"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(127, 444)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(225, 20)
        Me.txtUrl.TabIndex = 44
        '
        'frmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 558)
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
        Me.Controls.Add(Me.txtShoes)
        Me.Controls.Add(Me.btnShoes)
        Me.Controls.Add(Me.lblOrganizer)
        Me.Controls.Add(Me.cboOrganizer)
        Me.Controls.Add(Me.lblShoes)
        Me.Controls.Add(Me.txtOverallPosition)
        Me.Controls.Add(Me.lblOverallPosition)
        Me.Controls.Add(Me.txtDivisionPosition)
        Me.Controls.Add(Me.lblDivisionPosition)
        Me.Controls.Add(Me.lblDivision)
        Me.Controls.Add(Me.cboDivision)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.cboCountries)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.txtComment)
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
        Me.Name = "frmEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmEdit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cmdRoute As System.Windows.Forms.Button
    Friend WithEvents cboRoute As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoute As System.Windows.Forms.Label
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents cboSeconds As System.Windows.Forms.ComboBox
    Friend WithEvents cboMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents cboHours As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtOverallPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblOverallPosition As System.Windows.Forms.Label
    Friend WithEvents txtDivisionPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblDivisionPosition As System.Windows.Forms.Label
    Friend WithEvents lblDivision As System.Windows.Forms.Label
    Friend WithEvents cboDivision As System.Windows.Forms.ComboBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents cboCountries As System.Windows.Forms.ComboBox
    Friend WithEvents lblShoes As System.Windows.Forms.Label
    Friend WithEvents cboOrganizer As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrganizer As System.Windows.Forms.Label
    Friend WithEvents btnShoes As System.Windows.Forms.Button
    Friend WithEvents txtShoes As System.Windows.Forms.TextBox
    Friend WithEvents btnCountry As System.Windows.Forms.Button
    Friend WithEvents chkVirtual As System.Windows.Forms.CheckBox
    Friend WithEvents lblHiddenComment As System.Windows.Forms.Label
    Friend WithEvents txtHiddenComment As System.Windows.Forms.TextBox
    Friend WithEvents lblThumbnailPath As System.Windows.Forms.Label
    Friend WithEvents txtThumbnailPath As System.Windows.Forms.TextBox
    Friend WithEvents lblImagePath As System.Windows.Forms.Label
    Friend WithEvents txtImagePath As System.Windows.Forms.TextBox
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
End Class
