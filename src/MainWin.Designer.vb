Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWin))
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuTools = New System.Windows.Forms.MenuItem()
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuClearGrid = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnu3D = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuReplay = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnu2DContour = New System.Windows.Forms.MenuItem()
        Me.mnu2DGrid = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuEnglish = New System.Windows.Forms.MenuItem()
        Me.mnuGreek = New System.Windows.Forms.MenuItem()
        Me.mnuTurkish = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelp2D = New System.Windows.Forms.MenuItem()
        Me.mnuHelp3D = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btn3D = New System.Windows.Forms.Button()
        Me.tmrCheckForExaminer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrReading = New System.Windows.Forms.Timer(Me.components)
        Me.picDirArrow = New System.Windows.Forms.PictureBox()
        Me.btnTrigger = New System.Windows.Forms.Button()
        Me.SaveGraph = New System.Windows.Forms.SaveFileDialog()
        Me.OpenGraph = New System.Windows.Forms.OpenFileDialog()
        Me.pnlCtrls = New System.Windows.Forms.Panel()
        Me.lblMaxData = New System.Windows.Forms.Label()
        Me.lblMinData = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblReading = New System.Windows.Forms.Label()
        Me.lblCurrentReading = New System.Windows.Forms.Label()
        Me.lblCorrection = New System.Windows.Forms.Label()
        Me.txtCorrection = New System.Windows.Forms.TextBox()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.txtMultiply = New System.Windows.Forms.TextBox()
        Me.chkShowNumbers = New System.Windows.Forms.CheckBox()
        Me.chkShowGrid = New System.Windows.Forms.CheckBox()
        Me.btnAddGrid = New System.Windows.Forms.Button()
        Me.btnMultiplyGrid = New System.Windows.Forms.Button()
        Me.Slider4 = New System.Windows.Forms.TrackBar()
        Me.Slider1 = New System.Windows.Forms.TrackBar()
        Me.chkInverter = New System.Windows.Forms.CheckBox()
        Me.lblScaledData = New System.Windows.Forms.Label()
        Me.lblReadingScaled = New System.Windows.Forms.Label()
        Me.chkAbs = New System.Windows.Forms.CheckBox()
        Me.tmrFadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.pbAutoRead = New System.Windows.Forms.ProgressBar()
        Me.imglstDirArrows = New System.Windows.Forms.ImageList(Me.components)
        Me.Pesgo1 = New Gigasoft.ProEssentials.Pesgo()
        Me.imglstDirArrows2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.statusLocation = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.Grid = New AxMSFlexGridLib.AxMSFlexGrid()
        CType(Me.picDirArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCtrls.SuspendLayout()
        CType(Me.Slider4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.statusLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuTools, Me.mnuView, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.MenuItem6, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem7, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Text = "Open"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 2
        Me.mnuSave.Text = "Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.Text = "Save As..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "E&xit"
        '
        'mnuTools
        '
        Me.mnuTools.Index = 1
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions, Me.mnuClearGrid, Me.MenuItem2, Me.mnu3D, Me.MenuItem8, Me.mnuReplay})
        Me.mnuTools.Text = "&Tools"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.Text = "&Options"
        '
        'mnuClearGrid
        '
        Me.mnuClearGrid.Index = 1
        Me.mnuClearGrid.Text = "Clear Grid"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnu3D
        '
        Me.mnu3D.Index = 3
        Me.mnu3D.Text = "3D View"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "-"
        '
        'mnuReplay
        '
        Me.mnuReplay.Index = 5
        Me.mnuReplay.Text = "Replay"
        '
        'mnuView
        '
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu2DContour, Me.mnu2DGrid, Me.MenuItem1, Me.mnuEnglish, Me.mnuGreek, Me.mnuTurkish})
        Me.mnuView.Text = "&View"
        '
        'mnu2DContour
        '
        Me.mnu2DContour.Index = 0
        Me.mnu2DContour.Text = "2D Contour"
        '
        'mnu2DGrid
        '
        Me.mnu2DGrid.Index = 1
        Me.mnu2DGrid.Text = "Grid"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuEnglish
        '
        Me.mnuEnglish.Checked = True
        Me.mnuEnglish.Index = 3
        Me.mnuEnglish.Text = "English"
        '
        'mnuGreek
        '
        Me.mnuGreek.Index = 4
        Me.mnuGreek.Text = "Greek"
        '
        'mnuTurkish
        '
        Me.mnuTurkish.Index = 5
        Me.mnuTurkish.Text = "Turkish"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp2D, Me.mnuHelp3D, Me.MenuItem3, Me.mnuHelpAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelp2D
        '
        Me.mnuHelp2D.Index = 0
        Me.mnuHelp2D.Text = "2D Countour"
        '
        'mnuHelp3D
        '
        Me.mnuHelp3D.Index = 1
        Me.mnuHelp3D.Text = "3D Countour"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 3
        Me.mnuHelpAbout.Text = "&About EXAMINER"
        '
        'btnOptions
        '
        Me.btnOptions.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.Location = New System.Drawing.Point(0, 456)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 1
        Me.btnOptions.Text = "Options"
        '
        'btn3D
        '
        Me.btn3D.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3D.Location = New System.Drawing.Point(0, 432)
        Me.btn3D.Name = "btn3D"
        Me.btn3D.Size = New System.Drawing.Size(96, 24)
        Me.btn3D.TabIndex = 8
        Me.btn3D.Text = "3-D View"
        '
        'tmrCheckForExaminer
        '
        Me.tmrCheckForExaminer.Interval = 50
        '
        'tmrReading
        '
        Me.tmrReading.Interval = 500
        '
        'picDirArrow
        '
        Me.picDirArrow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDirArrow.Image = CType(resources.GetObject("picDirArrow.Image"), System.Drawing.Image)
        Me.picDirArrow.Location = New System.Drawing.Point(3, 3)
        Me.picDirArrow.Name = "picDirArrow"
        Me.picDirArrow.Size = New System.Drawing.Size(85, 68)
        Me.picDirArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDirArrow.TabIndex = 10
        Me.picDirArrow.TabStop = False
        '
        'btnTrigger
        '
        Me.btnTrigger.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTrigger.Location = New System.Drawing.Point(0, 480)
        Me.btnTrigger.Name = "btnTrigger"
        Me.btnTrigger.Size = New System.Drawing.Size(96, 40)
        Me.btnTrigger.TabIndex = 12
        Me.btnTrigger.Text = "Start"
        '
        'SaveGraph
        '
        Me.SaveGraph.FileName = "ExaminerData"
        '
        'pnlCtrls
        '
        Me.pnlCtrls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCtrls.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCtrls.Controls.Add(Me.lblMaxData)
        Me.pnlCtrls.Controls.Add(Me.lblMinData)
        Me.pnlCtrls.Controls.Add(Me.lblMax)
        Me.pnlCtrls.Controls.Add(Me.lblMin)
        Me.pnlCtrls.Controls.Add(Me.lblReading)
        Me.pnlCtrls.Controls.Add(Me.lblCurrentReading)
        Me.pnlCtrls.Controls.Add(Me.lblCorrection)
        Me.pnlCtrls.Controls.Add(Me.txtCorrection)
        Me.pnlCtrls.Controls.Add(Me.txtAdd)
        Me.pnlCtrls.Controls.Add(Me.txtMultiply)
        Me.pnlCtrls.Controls.Add(Me.chkShowNumbers)
        Me.pnlCtrls.Controls.Add(Me.chkShowGrid)
        Me.pnlCtrls.Controls.Add(Me.btnAddGrid)
        Me.pnlCtrls.Controls.Add(Me.btnMultiplyGrid)
        Me.pnlCtrls.Controls.Add(Me.Slider4)
        Me.pnlCtrls.Controls.Add(Me.Slider1)
        Me.pnlCtrls.Controls.Add(Me.chkInverter)
        Me.pnlCtrls.Controls.Add(Me.lblScaledData)
        Me.pnlCtrls.Controls.Add(Me.picDirArrow)
        Me.pnlCtrls.Controls.Add(Me.lblReadingScaled)
        Me.pnlCtrls.Controls.Add(Me.chkAbs)
        Me.pnlCtrls.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlCtrls.Location = New System.Drawing.Point(0, 0)
        Me.pnlCtrls.Name = "pnlCtrls"
        Me.pnlCtrls.Size = New System.Drawing.Size(96, 440)
        Me.pnlCtrls.TabIndex = 13
        '
        'lblMaxData
        '
        Me.lblMaxData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMaxData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxData.Location = New System.Drawing.Point(50, 178)
        Me.lblMaxData.Name = "lblMaxData"
        Me.lblMaxData.Size = New System.Drawing.Size(38, 18)
        Me.lblMaxData.TabIndex = 24
        Me.lblMaxData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMinData
        '
        Me.lblMinData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMinData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinData.Location = New System.Drawing.Point(4, 178)
        Me.lblMinData.Name = "lblMinData"
        Me.lblMinData.Size = New System.Drawing.Size(38, 18)
        Me.lblMinData.TabIndex = 23
        Me.lblMinData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMax.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMax.Location = New System.Drawing.Point(47, 162)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(26, 15)
        Me.lblMax.TabIndex = 22
        Me.lblMax.Text = "Max"
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMin.Location = New System.Drawing.Point(1, 162)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(22, 15)
        Me.lblMin.TabIndex = 21
        Me.lblMin.Text = "Min"
        '
        'lblReading
        '
        Me.lblReading.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReading.Location = New System.Drawing.Point(3, 124)
        Me.lblReading.Name = "lblReading"
        Me.lblReading.Size = New System.Drawing.Size(85, 18)
        Me.lblReading.TabIndex = 10
        Me.lblReading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentReading
        '
        Me.lblCurrentReading.AutoSize = True
        Me.lblCurrentReading.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentReading.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCurrentReading.Location = New System.Drawing.Point(3, 109)
        Me.lblCurrentReading.Name = "lblCurrentReading"
        Me.lblCurrentReading.Size = New System.Drawing.Size(46, 15)
        Me.lblCurrentReading.TabIndex = 0
        Me.lblCurrentReading.Text = "Soil Data:"
        '
        'lblCorrection
        '
        Me.lblCorrection.AutoSize = True
        Me.lblCorrection.Location = New System.Drawing.Point(3, 198)
        Me.lblCorrection.Name = "lblCorrection"
        Me.lblCorrection.Size = New System.Drawing.Size(49, 15)
        Me.lblCorrection.TabIndex = 18
        Me.lblCorrection.Text = "Correction"
        '
        'txtCorrection
        '
        Me.txtCorrection.Location = New System.Drawing.Point(4, 214)
        Me.txtCorrection.Name = "txtCorrection"
        Me.txtCorrection.Size = New System.Drawing.Size(85, 20)
        Me.txtCorrection.TabIndex = 17
        Me.txtCorrection.Text = "0"
        '
        'txtAdd
        '
        Me.txtAdd.Location = New System.Drawing.Point(56, 344)
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.ReadOnly = True
        Me.txtAdd.Size = New System.Drawing.Size(32, 20)
        Me.txtAdd.TabIndex = 16
        '
        'txtMultiply
        '
        Me.txtMultiply.Location = New System.Drawing.Point(8, 344)
        Me.txtMultiply.Name = "txtMultiply"
        Me.txtMultiply.ReadOnly = True
        Me.txtMultiply.Size = New System.Drawing.Size(32, 20)
        Me.txtMultiply.TabIndex = 15
        '
        'chkShowNumbers
        '
        Me.chkShowNumbers.Location = New System.Drawing.Point(3, 91)
        Me.chkShowNumbers.Name = "chkShowNumbers"
        Me.chkShowNumbers.Size = New System.Drawing.Size(72, 16)
        Me.chkShowNumbers.TabIndex = 13
        Me.chkShowNumbers.Text = "Data"
        '
        'chkShowGrid
        '
        Me.chkShowGrid.Location = New System.Drawing.Point(3, 73)
        Me.chkShowGrid.Name = "chkShowGrid"
        Me.chkShowGrid.Size = New System.Drawing.Size(80, 16)
        Me.chkShowGrid.TabIndex = 12
        Me.chkShowGrid.Text = "Grid Lines"
        '
        'btnAddGrid
        '
        Me.btnAddGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddGrid.Location = New System.Drawing.Point(56, 240)
        Me.btnAddGrid.Name = "btnAddGrid"
        Me.btnAddGrid.Size = New System.Drawing.Size(24, 24)
        Me.btnAddGrid.TabIndex = 10
        Me.btnAddGrid.Text = "-"
        '
        'btnMultiplyGrid
        '
        Me.btnMultiplyGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiplyGrid.Location = New System.Drawing.Point(16, 240)
        Me.btnMultiplyGrid.Name = "btnMultiplyGrid"
        Me.btnMultiplyGrid.Size = New System.Drawing.Size(24, 24)
        Me.btnMultiplyGrid.TabIndex = 9
        Me.btnMultiplyGrid.Text = "/"
        '
        'Slider4
        '
        Me.Slider4.AutoSize = False
        Me.Slider4.Location = New System.Drawing.Point(4, 256)
        Me.Slider4.Maximum = 30
        Me.Slider4.Minimum = 1
        Me.Slider4.Name = "Slider4"
        Me.Slider4.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Slider4.Size = New System.Drawing.Size(50, 96)
        Me.Slider4.SmallChange = 2
        Me.Slider4.TabIndex = 0
        Me.Slider4.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.Slider4.Value = 1
        '
        'Slider1
        '
        Me.Slider1.AutoSize = False
        Me.Slider1.LargeChange = 20
        Me.Slider1.Location = New System.Drawing.Point(56, 256)
        Me.Slider1.Maximum = 250
        Me.Slider1.Name = "Slider1"
        Me.Slider1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Slider1.Size = New System.Drawing.Size(50, 96)
        Me.Slider1.TabIndex = 11
        Me.Slider1.TickFrequency = 10
        '
        'chkInverter
        '
        Me.chkInverter.Location = New System.Drawing.Point(4, 413)
        Me.chkInverter.Name = "chkInverter"
        Me.chkInverter.Size = New System.Drawing.Size(72, 16)
        Me.chkInverter.TabIndex = 14
        Me.chkInverter.Text = "Invert"
        '
        'lblScaledData
        '
        Me.lblScaledData.AutoSize = True
        Me.lblScaledData.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScaledData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblScaledData.Location = New System.Drawing.Point(1, 377)
        Me.lblScaledData.Name = "lblScaledData"
        Me.lblScaledData.Size = New System.Drawing.Size(59, 15)
        Me.lblScaledData.TabIndex = 6
        Me.lblScaledData.Text = "Scaled Data:"
        '
        'lblReadingScaled
        '
        Me.lblReadingScaled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReadingScaled.Location = New System.Drawing.Point(4, 392)
        Me.lblReadingScaled.Name = "lblReadingScaled"
        Me.lblReadingScaled.Size = New System.Drawing.Size(80, 18)
        Me.lblReadingScaled.TabIndex = 9
        Me.lblReadingScaled.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAbs
        '
        Me.chkAbs.AutoSize = True
        Me.chkAbs.Location = New System.Drawing.Point(3, 145)
        Me.chkAbs.Name = "chkAbs"
        Me.chkAbs.Size = New System.Drawing.Size(61, 19)
        Me.chkAbs.TabIndex = 20
        Me.chkAbs.Text = "Absolute"
        '
        'tmrFadeIn
        '
        Me.tmrFadeIn.Interval = 50
        '
        'pbAutoRead
        '
        Me.pbAutoRead.Location = New System.Drawing.Point(0, 480)
        Me.pbAutoRead.Name = "pbAutoRead"
        Me.pbAutoRead.Size = New System.Drawing.Size(96, 16)
        Me.pbAutoRead.TabIndex = 1
        Me.pbAutoRead.Visible = False
        '
        'imglstDirArrows
        '
        Me.imglstDirArrows.ImageStream = CType(resources.GetObject("imglstDirArrows.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstDirArrows.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstDirArrows.Images.SetKeyName(0, "")
        Me.imglstDirArrows.Images.SetKeyName(1, "")
        Me.imglstDirArrows.Images.SetKeyName(2, "")
        Me.imglstDirArrows.Images.SetKeyName(3, "")
        Me.imglstDirArrows.Images.SetKeyName(4, "")
        Me.imglstDirArrows.Images.SetKeyName(5, "")
        Me.imglstDirArrows.Images.SetKeyName(6, "")
        Me.imglstDirArrows.Images.SetKeyName(7, "")
        '
        'Pesgo1
        '
        Me.Pesgo1.Location = New System.Drawing.Point(184, 144)
        Me.Pesgo1.Name = "Pesgo1"
        Me.Pesgo1.Size = New System.Drawing.Size(472, 240)
        Me.Pesgo1.TabIndex = 17
        Me.Pesgo1.Text = "Pesgo1"
        Me.Pesgo1.Visible = False
        '
        'imglstDirArrows2
        '
        Me.imglstDirArrows2.ImageStream = CType(resources.GetObject("imglstDirArrows2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstDirArrows2.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstDirArrows2.Images.SetKeyName(0, "")
        Me.imglstDirArrows2.Images.SetKeyName(1, "")
        Me.imglstDirArrows2.Images.SetKeyName(2, "")
        Me.imglstDirArrows2.Images.SetKeyName(3, "")
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel2.MinWidth = 100
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        '
        'statusLocation
        '
        Me.statusLocation.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.statusLocation.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.statusLocation.MinWidth = 100
        Me.statusLocation.Name = "statusLocation"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Tag = "0"
        Me.StatusBarPanel1.Width = 575
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 516)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.statusLocation, Me.StatusBarPanel2})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(792, 24)
        Me.StatusBar.TabIndex = 16
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(112, 24)
        Me.Grid.Name = "Grid"
        Me.Grid.OcxState = CType(resources.GetObject("Grid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Grid.Size = New System.Drawing.Size(584, 392)
        Me.Grid.TabIndex = 18
        '
        'MainWin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(4, 13)
        Me.ClientSize = New System.Drawing.Size(792, 540)
        Me.Controls.Add(Me.btn3D)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.Pesgo1)
        Me.Controls.Add(Me.pbAutoRead)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.pnlCtrls)
        Me.Controls.Add(Me.btnTrigger)
        Me.Controls.Add(Me.Grid)
        Me.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "MainWin"
        Me.Opacity = 0
        Me.Text = "EXAMINER"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.picDirArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCtrls.ResumeLayout(False)
        Me.pnlCtrls.PerformLayout()
        CType(Me.Slider4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.statusLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
