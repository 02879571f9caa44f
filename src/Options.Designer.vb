<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpGridSetup As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectGridSize As System.Windows.Forms.Label
    Friend WithEvents nudSweeps As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSweeps As System.Windows.Forms.Label
    Friend WithEvents nudPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPoints As System.Windows.Forms.Label
    Friend WithEvents lblClickImage As System.Windows.Forms.Label
    Friend WithEvents picSweepDir As System.Windows.Forms.PictureBox
    Friend WithEvents lblSelectData As System.Windows.Forms.Label
    Friend WithEvents rbManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rb22ProbesAuto As System.Windows.Forms.RadioButton
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents nudInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColorScheme As System.Windows.Forms.Label
    Friend WithEvents picColorScheme As System.Windows.Forms.PictureBox
    Friend WithEvents chkAutoscaleData As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSplash As System.Windows.Forms.CheckBox
    Friend WithEvents grpExHwSetup As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelOpAmpGain As System.Windows.Forms.Label
    Friend WithEvents lstGain As System.Windows.Forms.ListBox
    Friend WithEvents btnSetGain As System.Windows.Forms.Button
    Friend WithEvents lblSelExMode As System.Windows.Forms.Label
    Friend WithEvents rbProbes As System.Windows.Forms.RadioButton
    Friend WithEvents rbMagnet As System.Windows.Forms.RadioButton
    Friend WithEvents btnSetMode As System.Windows.Forms.Button
    Friend WithEvents lblGetCurrReading As System.Windows.Forms.Label
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents lblReading As System.Windows.Forms.Label
    Friend WithEvents btnLedOn As System.Windows.Forms.Button
    Friend WithEvents btnBlinkLed As System.Windows.Forms.Button
    Friend WithEvents btnLedOff As System.Windows.Forms.Button
    Friend WithEvents lblSpacing As System.Windows.Forms.Label
    Friend WithEvents nudSpacing As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents imglstDirArrows As System.Windows.Forms.ImageList
    Friend WithEvents imglstDirArrows2 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        ' The arrows are the main window's own two image lists.
        Dim arrows As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWin))
        Me.grpGridSetup = New System.Windows.Forms.GroupBox()
        Me.lblSelectGridSize = New System.Windows.Forms.Label()
        Me.nudSweeps = New System.Windows.Forms.NumericUpDown()
        Me.lblSweeps = New System.Windows.Forms.Label()
        Me.nudPoints = New System.Windows.Forms.NumericUpDown()
        Me.lblPoints = New System.Windows.Forms.Label()
        Me.lblClickImage = New System.Windows.Forms.Label()
        Me.picSweepDir = New System.Windows.Forms.PictureBox()
        Me.lblSelectData = New System.Windows.Forms.Label()
        Me.rbManual = New System.Windows.Forms.RadioButton()
        Me.rbAuto = New System.Windows.Forms.RadioButton()
        Me.rb22ProbesAuto = New System.Windows.Forms.RadioButton()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.nudInterval = New System.Windows.Forms.NumericUpDown()
        Me.lblColorScheme = New System.Windows.Forms.Label()
        Me.picColorScheme = New System.Windows.Forms.PictureBox()
        Me.chkAutoscaleData = New System.Windows.Forms.CheckBox()
        Me.chkShowSplash = New System.Windows.Forms.CheckBox()
        Me.grpExHwSetup = New System.Windows.Forms.GroupBox()
        Me.lblSelOpAmpGain = New System.Windows.Forms.Label()
        Me.lstGain = New System.Windows.Forms.ListBox()
        Me.btnSetGain = New System.Windows.Forms.Button()
        Me.lblSelExMode = New System.Windows.Forms.Label()
        Me.rbProbes = New System.Windows.Forms.RadioButton()
        Me.rbMagnet = New System.Windows.Forms.RadioButton()
        Me.btnSetMode = New System.Windows.Forms.Button()
        Me.lblGetCurrReading = New System.Windows.Forms.Label()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.lblReading = New System.Windows.Forms.Label()
        Me.btnLedOn = New System.Windows.Forms.Button()
        Me.btnBlinkLed = New System.Windows.Forms.Button()
        Me.btnLedOff = New System.Windows.Forms.Button()
        Me.lblSpacing = New System.Windows.Forms.Label()
        Me.nudSpacing = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imglstDirArrows = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstDirArrows2 = New System.Windows.Forms.ImageList(Me.components)
        Me.grpGridSetup.SuspendLayout()
        Me.grpExHwSetup.SuspendLayout()
        CType(Me.nudSweeps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSweepDir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picColorScheme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpGridSetup
        '
        Me.grpGridSetup.Controls.Add(Me.lblSelectGridSize)
        Me.grpGridSetup.Controls.Add(Me.nudSweeps)
        Me.grpGridSetup.Controls.Add(Me.lblSweeps)
        Me.grpGridSetup.Controls.Add(Me.nudPoints)
        Me.grpGridSetup.Controls.Add(Me.lblPoints)
        Me.grpGridSetup.Controls.Add(Me.lblClickImage)
        Me.grpGridSetup.Controls.Add(Me.picSweepDir)
        Me.grpGridSetup.Controls.Add(Me.lblSelectData)
        Me.grpGridSetup.Controls.Add(Me.rbManual)
        Me.grpGridSetup.Controls.Add(Me.rbAuto)
        Me.grpGridSetup.Controls.Add(Me.rb22ProbesAuto)
        Me.grpGridSetup.Controls.Add(Me.lblInterval)
        Me.grpGridSetup.Controls.Add(Me.nudInterval)
        Me.grpGridSetup.Controls.Add(Me.lblColorScheme)
        Me.grpGridSetup.Controls.Add(Me.picColorScheme)
        Me.grpGridSetup.Controls.Add(Me.chkAutoscaleData)
        Me.grpGridSetup.Controls.Add(Me.chkShowSplash)
        Me.grpGridSetup.Location = New System.Drawing.Point(8, 8)
        Me.grpGridSetup.Name = "grpGridSetup"
        Me.grpGridSetup.Size = New System.Drawing.Size(304, 392)
        Me.grpGridSetup.TabIndex = 0
        Me.grpGridSetup.TabStop = False
        Me.grpGridSetup.Text = "Grid Setup"
        '
        'lblSelectGridSize
        '
        Me.lblSelectGridSize.Location = New System.Drawing.Point(8, 18)
        Me.lblSelectGridSize.Name = "lblSelectGridSize"
        Me.lblSelectGridSize.Size = New System.Drawing.Size(288, 16)
        Me.lblSelectGridSize.TabIndex = 0
        Me.lblSelectGridSize.Text = "Select Grid Size:"
        '
        'nudSweeps
        '
        Me.nudSweeps.Location = New System.Drawing.Point(8, 36)
        Me.nudSweeps.Name = "nudSweeps"
        Me.nudSweeps.Size = New System.Drawing.Size(48, 20)
        Me.nudSweeps.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSweeps.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSweeps.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSweeps.TabIndex = 1
        '
        'lblSweeps
        '
        Me.lblSweeps.Location = New System.Drawing.Point(60, 38)
        Me.lblSweeps.Name = "lblSweeps"
        Me.lblSweeps.Size = New System.Drawing.Size(80, 16)
        Me.lblSweeps.TabIndex = 2
        Me.lblSweeps.Text = "Sweeps"
        '
        'nudPoints
        '
        Me.nudPoints.Location = New System.Drawing.Point(144, 36)
        Me.nudPoints.Name = "nudPoints"
        Me.nudPoints.Size = New System.Drawing.Size(48, 20)
        Me.nudPoints.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPoints.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPoints.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPoints.TabIndex = 3
        '
        'lblPoints
        '
        Me.lblPoints.Location = New System.Drawing.Point(196, 38)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.Size = New System.Drawing.Size(80, 16)
        Me.lblPoints.TabIndex = 4
        Me.lblPoints.Text = "Points"
        '
        'lblClickImage
        '
        Me.lblClickImage.Location = New System.Drawing.Point(8, 64)
        Me.lblClickImage.Name = "lblClickImage"
        Me.lblClickImage.Size = New System.Drawing.Size(288, 28)
        Me.lblClickImage.TabIndex = 5
        Me.lblClickImage.Text = "Click image to change sweep direction:"
        '
        'picSweepDir
        '
        Me.picSweepDir.Location = New System.Drawing.Point(8, 94)
        Me.picSweepDir.Name = "picSweepDir"
        Me.picSweepDir.Size = New System.Drawing.Size(64, 64)
        Me.picSweepDir.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSweepDir.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSweepDir.TabStop = False
        Me.picSweepDir.TabIndex = 6
        '
        'lblSelectData
        '
        Me.lblSelectData.Location = New System.Drawing.Point(8, 166)
        Me.lblSelectData.Name = "lblSelectData"
        Me.lblSelectData.Size = New System.Drawing.Size(288, 16)
        Me.lblSelectData.TabIndex = 7
        Me.lblSelectData.Text = "Select data collection mode:"
        '
        'rbManual
        '
        Me.rbManual.Location = New System.Drawing.Point(8, 184)
        Me.rbManual.Name = "rbManual"
        Me.rbManual.Size = New System.Drawing.Size(80, 20)
        Me.rbManual.TabIndex = 8
        Me.rbManual.Text = "Manual"
        '
        'rbAuto
        '
        Me.rbAuto.Location = New System.Drawing.Point(92, 184)
        Me.rbAuto.Name = "rbAuto"
        Me.rbAuto.Size = New System.Drawing.Size(72, 20)
        Me.rbAuto.TabIndex = 9
        Me.rbAuto.Text = "Auto"
        '
        'rb22ProbesAuto
        '
        Me.rb22ProbesAuto.Location = New System.Drawing.Point(168, 184)
        Me.rb22ProbesAuto.Name = "rb22ProbesAuto"
        Me.rb22ProbesAuto.Size = New System.Drawing.Size(128, 20)
        Me.rb22ProbesAuto.TabIndex = 10
        Me.rb22ProbesAuto.Text = "22 Probes Auto"
        '
        'lblInterval
        '
        Me.lblInterval.Location = New System.Drawing.Point(8, 212)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(120, 16)
        Me.lblInterval.TabIndex = 11
        Me.lblInterval.Text = "Interval (Sec)"
        '
        'nudInterval
        '
        Me.nudInterval.Location = New System.Drawing.Point(132, 210)
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(48, 20)
        Me.nudInterval.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInterval.TabIndex = 12
        '
        'lblColorScheme
        '
        Me.lblColorScheme.Location = New System.Drawing.Point(8, 238)
        Me.lblColorScheme.Name = "lblColorScheme"
        Me.lblColorScheme.Size = New System.Drawing.Size(288, 16)
        Me.lblColorScheme.TabIndex = 13
        Me.lblColorScheme.Text = "Color Scheme (Click to Select):"
        '
        'picColorScheme
        '
        Me.picColorScheme.Location = New System.Drawing.Point(8, 256)
        Me.picColorScheme.Name = "picColorScheme"
        Me.picColorScheme.Size = New System.Drawing.Size(288, 24)
        Me.picColorScheme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picColorScheme.TabStop = False
        Me.picColorScheme.TabIndex = 14
        '
        'chkAutoscaleData
        '
        Me.chkAutoscaleData.Location = New System.Drawing.Point(8, 288)
        Me.chkAutoscaleData.Name = "chkAutoscaleData"
        Me.chkAutoscaleData.Size = New System.Drawing.Size(288, 32)
        Me.chkAutoscaleData.TabIndex = 15
        Me.chkAutoscaleData.Text = "Auto Scale Data to full color range"
        '
        'chkShowSplash
        '
        Me.chkShowSplash.Location = New System.Drawing.Point(8, 324)
        Me.chkShowSplash.Name = "chkShowSplash"
        Me.chkShowSplash.Size = New System.Drawing.Size(288, 20)
        Me.chkShowSplash.TabIndex = 16
        Me.chkShowSplash.Text = "Show Splash"
        '
        'grpExHwSetup
        '
        Me.grpExHwSetup.Controls.Add(Me.lblSelOpAmpGain)
        Me.grpExHwSetup.Controls.Add(Me.lstGain)
        Me.grpExHwSetup.Controls.Add(Me.btnSetGain)
        Me.grpExHwSetup.Controls.Add(Me.lblSelExMode)
        Me.grpExHwSetup.Controls.Add(Me.rbProbes)
        Me.grpExHwSetup.Controls.Add(Me.rbMagnet)
        Me.grpExHwSetup.Controls.Add(Me.btnSetMode)
        Me.grpExHwSetup.Controls.Add(Me.lblGetCurrReading)
        Me.grpExHwSetup.Controls.Add(Me.btnRead)
        Me.grpExHwSetup.Controls.Add(Me.lblReading)
        Me.grpExHwSetup.Controls.Add(Me.btnLedOn)
        Me.grpExHwSetup.Controls.Add(Me.btnBlinkLed)
        Me.grpExHwSetup.Controls.Add(Me.btnLedOff)
        Me.grpExHwSetup.Controls.Add(Me.lblSpacing)
        Me.grpExHwSetup.Controls.Add(Me.nudSpacing)
        Me.grpExHwSetup.Location = New System.Drawing.Point(320, 8)
        Me.grpExHwSetup.Name = "grpExHwSetup"
        Me.grpExHwSetup.Size = New System.Drawing.Size(280, 392)
        Me.grpExHwSetup.TabIndex = 1
        Me.grpExHwSetup.TabStop = False
        Me.grpExHwSetup.Text = "EXAMINER Hardware Setup"
        '
        'lblSelOpAmpGain
        '
        Me.lblSelOpAmpGain.Location = New System.Drawing.Point(8, 18)
        Me.lblSelOpAmpGain.Name = "lblSelOpAmpGain"
        Me.lblSelOpAmpGain.Size = New System.Drawing.Size(264, 16)
        Me.lblSelOpAmpGain.TabIndex = 0
        Me.lblSelOpAmpGain.Text = "Select OpAmp Gain:"
        '
        'lstGain
        '
        Me.lstGain.Location = New System.Drawing.Point(8, 36)
        Me.lstGain.Name = "lstGain"
        Me.lstGain.Size = New System.Drawing.Size(64, 82)
        Me.lstGain.TabIndex = 1
        '
        'btnSetGain
        '
        Me.btnSetGain.Location = New System.Drawing.Point(80, 36)
        Me.btnSetGain.Name = "btnSetGain"
        Me.btnSetGain.Size = New System.Drawing.Size(96, 24)
        Me.btnSetGain.TabIndex = 2
        Me.btnSetGain.Text = "Set Gain"
        '
        'lblSelExMode
        '
        Me.lblSelExMode.Location = New System.Drawing.Point(8, 126)
        Me.lblSelExMode.Name = "lblSelExMode"
        Me.lblSelExMode.Size = New System.Drawing.Size(264, 16)
        Me.lblSelExMode.TabIndex = 3
        Me.lblSelExMode.Text = "Select EXAMINER mode:"
        '
        'rbProbes
        '
        Me.rbProbes.Location = New System.Drawing.Point(8, 144)
        Me.rbProbes.Name = "rbProbes"
        Me.rbProbes.Size = New System.Drawing.Size(88, 20)
        Me.rbProbes.TabIndex = 4
        Me.rbProbes.Text = "Probes"
        '
        'rbMagnet
        '
        Me.rbMagnet.Location = New System.Drawing.Point(100, 144)
        Me.rbMagnet.Name = "rbMagnet"
        Me.rbMagnet.Size = New System.Drawing.Size(104, 20)
        Me.rbMagnet.TabIndex = 5
        Me.rbMagnet.Text = "Magnet"
        '
        'btnSetMode
        '
        Me.btnSetMode.Location = New System.Drawing.Point(8, 168)
        Me.btnSetMode.Name = "btnSetMode"
        Me.btnSetMode.Size = New System.Drawing.Size(96, 24)
        Me.btnSetMode.TabIndex = 6
        Me.btnSetMode.Text = "Set Mode"
        '
        'lblGetCurrReading
        '
        Me.lblGetCurrReading.Location = New System.Drawing.Point(8, 202)
        Me.lblGetCurrReading.Name = "lblGetCurrReading"
        Me.lblGetCurrReading.Size = New System.Drawing.Size(264, 16)
        Me.lblGetCurrReading.TabIndex = 7
        Me.lblGetCurrReading.Text = "Get Current Reading:"
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(8, 220)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(96, 24)
        Me.btnRead.TabIndex = 8
        Me.btnRead.Text = "Read"
        '
        'lblReading
        '
        Me.lblReading.Location = New System.Drawing.Point(112, 222)
        Me.lblReading.Name = "lblReading"
        Me.lblReading.Size = New System.Drawing.Size(80, 20)
        Me.lblReading.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReading.TabIndex = 9
        '
        'btnLedOn
        '
        Me.btnLedOn.Location = New System.Drawing.Point(8, 256)
        Me.btnLedOn.Name = "btnLedOn"
        Me.btnLedOn.Size = New System.Drawing.Size(80, 24)
        Me.btnLedOn.TabIndex = 10
        Me.btnLedOn.Text = "LED On"
        '
        'btnBlinkLed
        '
        Me.btnBlinkLed.Location = New System.Drawing.Point(96, 256)
        Me.btnBlinkLed.Name = "btnBlinkLed"
        Me.btnBlinkLed.Size = New System.Drawing.Size(80, 24)
        Me.btnBlinkLed.TabIndex = 11
        Me.btnBlinkLed.Text = "Blink LED"
        '
        'btnLedOff
        '
        Me.btnLedOff.Location = New System.Drawing.Point(184, 256)
        Me.btnLedOff.Name = "btnLedOff"
        Me.btnLedOff.Size = New System.Drawing.Size(80, 24)
        Me.btnLedOff.TabIndex = 12
        Me.btnLedOff.Text = "LED Off"
        '
        'lblSpacing
        '
        Me.lblSpacing.Location = New System.Drawing.Point(8, 292)
        Me.lblSpacing.Name = "lblSpacing"
        Me.lblSpacing.Size = New System.Drawing.Size(264, 28)
        Me.lblSpacing.TabIndex = 13
        Me.lblSpacing.Text = "Spacing between transmitter and receiver"
        '
        'nudSpacing
        '
        Me.nudSpacing.Location = New System.Drawing.Point(8, 322)
        Me.nudSpacing.Name = "nudSpacing"
        Me.nudSpacing.Size = New System.Drawing.Size(48, 20)
        Me.nudSpacing.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudSpacing.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpacing.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpacing.TabIndex = 14
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(416, 408)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 28)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(512, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'imglstDirArrows
        '
        Me.imglstDirArrows.ImageStream = CType(arrows.GetObject("imglstDirArrows.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstDirArrows.TransparentColor = System.Drawing.Color.Transparent
        '
        'imglstDirArrows2
        '
        Me.imglstDirArrows2.ImageStream = CType(arrows.GetObject("imglstDirArrows2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstDirArrows2.TransparentColor = System.Drawing.Color.Transparent
        '
        'Options
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(608, 444)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpExHwSetup)
        Me.Controls.Add(Me.grpGridSetup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EXAMINER Options"
        CType(Me.nudSweeps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSweepDir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picColorScheme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGridSetup.ResumeLayout(False)
        Me.grpExHwSetup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
