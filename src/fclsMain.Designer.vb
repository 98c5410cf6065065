<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsMain))
        Me.lblHUDView = New System.Windows.Forms.Label()
        Me.numHudView = New System.Windows.Forms.NumericUpDown()
        Me.btnGoPitch = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblFalconLoc = New System.Windows.Forms.Label()
        Me.lblCurTheater = New System.Windows.Forms.Label()
        Me.lblBrowseInfo = New System.Windows.Forms.Label()
        Me.lblDir = New System.Windows.Forms.Label()
        Me.lblThr = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnGoFov = New System.Windows.Forms.Button()
        Me.numFov = New System.Windows.Forms.NumericUpDown()
        Me.lblFOV = New System.Windows.Forms.Label()
        Me.btnGoTint = New System.Windows.Forms.Button()
        Me.lblTint = New System.Windows.Forms.Label()
        Me.cboTint = New System.Windows.Forms.ComboBox()
        Me.btnGoAll = New System.Windows.Forms.Button()
        Me.lblPitchInfo = New System.Windows.Forms.Label()
        Me.lblPitchDeg = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpDefaults = New System.Windows.Forms.GroupBox()
        Me.lblDefaultPitch = New System.Windows.Forms.Label()
        Me.lblDefaultFov = New System.Windows.Forms.Label()
        CType(Me.numHudView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaults.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHUDView
        '
        Me.lblHUDView.Location = New System.Drawing.Point(31, 188)
        Me.lblHUDView.Name = "lblHUDView"
        Me.lblHUDView.Size = New System.Drawing.Size(60, 23)
        Me.lblHUDView.TabIndex = 0
        Me.lblHUDView.Text = "Pitch"
        Me.lblHUDView.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'numHudView
        '
        Me.numHudView.DecimalPlaces = 1
        Me.numHudView.Location = New System.Drawing.Point(97, 182)
        Me.numHudView.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.numHudView.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.numHudView.Name = "numHudView"
        Me.numHudView.Size = New System.Drawing.Size(64, 30)
        Me.numHudView.TabIndex = 1
        Me.numHudView.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numHudView.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnGoPitch
        '
        Me.btnGoPitch.Location = New System.Drawing.Point(319, 183)
        Me.btnGoPitch.Name = "btnGoPitch"
        Me.btnGoPitch.Size = New System.Drawing.Size(75, 32)
        Me.btnGoPitch.TabIndex = 2
        Me.btnGoPitch.Text = "GO"
        Me.btnGoPitch.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(17, 12)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(104, 32)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblFalconLoc
        '
        Me.lblFalconLoc.Location = New System.Drawing.Point(127, 62)
        Me.lblFalconLoc.Name = "lblFalconLoc"
        Me.lblFalconLoc.Size = New System.Drawing.Size(468, 23)
        Me.lblFalconLoc.TabIndex = 4
        Me.lblFalconLoc.Text = "Falcon Loc"
        '
        'lblCurTheater
        '
        Me.lblCurTheater.Location = New System.Drawing.Point(127, 123)
        Me.lblCurTheater.Name = "lblCurTheater"
        Me.lblCurTheater.Size = New System.Drawing.Size(315, 23)
        Me.lblCurTheater.TabIndex = 5
        Me.lblCurTheater.Text = "lblCurTheater"
        '
        'lblBrowseInfo
        '
        Me.lblBrowseInfo.Location = New System.Drawing.Point(127, 17)
        Me.lblBrowseInfo.Name = "lblBrowseInfo"
        Me.lblBrowseInfo.Size = New System.Drawing.Size(312, 23)
        Me.lblBrowseInfo.TabIndex = 6
        Me.lblBrowseInfo.Text = "Point to Launcher.exe"
        '
        'lblDir
        '
        Me.lblDir.Location = New System.Drawing.Point(9, 62)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDir.Size = New System.Drawing.Size(112, 23)
        Me.lblDir.TabIndex = 7
        Me.lblDir.Text = "Falcon Loc:"
        Me.lblDir.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblThr
        '
        Me.lblThr.Location = New System.Drawing.Point(37, 123)
        Me.lblThr.Name = "lblThr"
        Me.lblThr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThr.Size = New System.Drawing.Size(84, 23)
        Me.lblThr.TabIndex = 8
        Me.lblThr.Text = "Theater:"
        Me.lblThr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVer
        '
        Me.lblVer.Location = New System.Drawing.Point(40, 93)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVer.Size = New System.Drawing.Size(81, 23)
        Me.lblVer.TabIndex = 10
        Me.lblVer.Text = "Version:"
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(126, 93)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(82, 23)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = "Version"
        '
        'btnGoFov
        '
        Me.btnGoFov.Location = New System.Drawing.Point(319, 223)
        Me.btnGoFov.Name = "btnGoFov"
        Me.btnGoFov.Size = New System.Drawing.Size(75, 32)
        Me.btnGoFov.TabIndex = 13
        Me.btnGoFov.Text = "GO"
        Me.btnGoFov.UseVisualStyleBackColor = True
        '
        'numFov
        '
        Me.numFov.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numFov.Location = New System.Drawing.Point(97, 223)
        Me.numFov.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numFov.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numFov.Name = "numFov"
        Me.numFov.Size = New System.Drawing.Size(64, 30)
        Me.numFov.TabIndex = 12
        Me.numFov.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numFov.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lblFOV
        '
        Me.lblFOV.Location = New System.Drawing.Point(31, 225)
        Me.lblFOV.Name = "lblFOV"
        Me.lblFOV.Size = New System.Drawing.Size(60, 23)
        Me.lblFOV.TabIndex = 11
        Me.lblFOV.Text = "FOV"
        Me.lblFOV.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnGoTint
        '
        Me.btnGoTint.Location = New System.Drawing.Point(319, 260)
        Me.btnGoTint.Name = "btnGoTint"
        Me.btnGoTint.Size = New System.Drawing.Size(75, 32)
        Me.btnGoTint.TabIndex = 16
        Me.btnGoTint.Text = "GO"
        Me.btnGoTint.UseVisualStyleBackColor = True
        '
        'lblTint
        '
        Me.lblTint.Location = New System.Drawing.Point(31, 265)
        Me.lblTint.Name = "lblTint"
        Me.lblTint.Size = New System.Drawing.Size(60, 23)
        Me.lblTint.TabIndex = 14
        Me.lblTint.Text = "Tint"
        Me.lblTint.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboTint
        '
        Me.cboTint.FormattingEnabled = True
        Me.cboTint.Items.AddRange(New Object() {"Off", "Default", "Mild"})
        Me.cboTint.Location = New System.Drawing.Point(97, 260)
        Me.cboTint.Name = "cboTint"
        Me.cboTint.Size = New System.Drawing.Size(64, 31)
        Me.cboTint.TabIndex = 17
        '
        'btnGoAll
        '
        Me.btnGoAll.Location = New System.Drawing.Point(433, 183)
        Me.btnGoAll.Name = "btnGoAll"
        Me.btnGoAll.Size = New System.Drawing.Size(111, 109)
        Me.btnGoAll.TabIndex = 18
        Me.btnGoAll.Text = "GO ALL"
        Me.btnGoAll.UseVisualStyleBackColor = True
        '
        'lblPitchInfo
        '
        Me.lblPitchInfo.Location = New System.Drawing.Point(211, 185)
        Me.lblPitchInfo.Name = "lblPitchInfo"
        Me.lblPitchInfo.Size = New System.Drawing.Size(102, 23)
        Me.lblPitchInfo.TabIndex = 19
        '
        'lblPitchDeg
        '
        Me.lblPitchDeg.Location = New System.Drawing.Point(164, 185)
        Me.lblPitchDeg.Name = "lblPitchDeg"
        Me.lblPitchDeg.Size = New System.Drawing.Size(50, 23)
        Me.lblPitchDeg.TabIndex = 20
        Me.lblPitchDeg.Text = "deg"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(164, 226)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 23)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "deg"
        '
        'grpDefaults
        '
        Me.grpDefaults.Controls.Add(Me.lblDefaultFov)
        Me.grpDefaults.Controls.Add(Me.lblDefaultPitch)
        Me.grpDefaults.Location = New System.Drawing.Point(550, 179)
        Me.grpDefaults.Name = "grpDefaults"
        Me.grpDefaults.Size = New System.Drawing.Size(124, 113)
        Me.grpDefaults.TabIndex = 22
        Me.grpDefaults.TabStop = False
        Me.grpDefaults.Text = "Defaults"
        '
        'lblDefaultPitch
        '
        Me.lblDefaultPitch.Location = New System.Drawing.Point(17, 34)
        Me.lblDefaultPitch.Name = "lblDefaultPitch"
        Me.lblDefaultPitch.Size = New System.Drawing.Size(94, 23)
        Me.lblDefaultPitch.TabIndex = 21
        Me.lblDefaultPitch.Text = "Pitch 5.0"
        '
        'lblDefaultFov
        '
        Me.lblDefaultFov.Location = New System.Drawing.Point(17, 68)
        Me.lblDefaultFov.Name = "lblDefaultFov"
        Me.lblDefaultFov.Size = New System.Drawing.Size(94, 23)
        Me.lblDefaultFov.TabIndex = 22
        Me.lblDefaultFov.Text = "FOV 30"
        '
        'fclsMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 331)
        Me.Controls.Add(Me.grpDefaults)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPitchDeg)
        Me.Controls.Add(Me.lblPitchInfo)
        Me.Controls.Add(Me.btnGoAll)
        Me.Controls.Add(Me.cboTint)
        Me.Controls.Add(Me.btnGoTint)
        Me.Controls.Add(Me.lblTint)
        Me.Controls.Add(Me.btnGoFov)
        Me.Controls.Add(Me.numFov)
        Me.Controls.Add(Me.lblFOV)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblThr)
        Me.Controls.Add(Me.lblDir)
        Me.Controls.Add(Me.lblBrowseInfo)
        Me.Controls.Add(Me.lblCurTheater)
        Me.Controls.Add(Me.lblFalconLoc)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnGoPitch)
        Me.Controls.Add(Me.numHudView)
        Me.Controls.Add(Me.lblHUDView)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "fclsMain"
        Me.Text = "Set HUD Only. 1.3.0.0 created by Lorvalia"
        CType(Me.numHudView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHUDView As System.Windows.Forms.Label
    Friend WithEvents numHudView As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnGoPitch As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblFalconLoc As System.Windows.Forms.Label
    Friend WithEvents lblCurTheater As System.Windows.Forms.Label
    Friend WithEvents lblBrowseInfo As System.Windows.Forms.Label
    Friend WithEvents lblDir As System.Windows.Forms.Label
    Friend WithEvents lblThr As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnGoFov As System.Windows.Forms.Button
    Friend WithEvents numFov As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFOV As System.Windows.Forms.Label
    Friend WithEvents btnGoTint As System.Windows.Forms.Button
    Friend WithEvents lblTint As System.Windows.Forms.Label
    Friend WithEvents cboTint As System.Windows.Forms.ComboBox
    Friend WithEvents btnGoAll As System.Windows.Forms.Button
    Friend WithEvents lblPitchInfo As System.Windows.Forms.Label
    Friend WithEvents lblPitchDeg As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpDefaults As GroupBox
    Friend WithEvents lblDefaultFov As Label
    Friend WithEvents lblDefaultPitch As Label
End Class
