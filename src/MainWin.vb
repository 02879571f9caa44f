' Holds the state of a grid-based data collection form: hardware connection flags, sweep layout,
' per-cell data and colour arrays, grid add and multiply adjustments, localized message strings
' and sound file names. The constructor builds the designer controls, then restores each saved
' setting and pushes it into the matching field and control. It also picks the capture sound and
' the direction-arrow image list from the hardware and collection modes. Finally it derives the
' depth-of-penetration bounds from the Tx/Rx spacing and sets the window title.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Management
Imports Gigasoft.ProEssentials
Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

    Dim State As Integer
    Dim Counter As Integer
    Dim mGain As Integer
    Dim mMode As Integer
    Dim mFirstTime As Boolean
    Dim m2D_X0 As Integer
    Dim m2D_Y0 As Integer
    Dim m2D_W As Integer
    Dim m2D_H As Integer
    Dim mCellW As Single
    Dim mCellH As Single
    Dim mRows As Integer
    Dim mCols As Integer
    Dim mCurrentRow As Integer 'Used in DisplayDirArrow
    Dim mCurrentCol As Integer 'Same as above
    Dim mCollectionMode As Integer
    Dim mSweepDir As Integer
    Dim mInterval As Integer
    Dim mCorrection As Integer
    Dim mExaminerConnected As Boolean
    Dim mAppTitle As String
    Dim mAutoRead As Boolean
    Dim mPortNo As Integer 'Last port tried by the scan
    Dim mRxWasReadingDiscontinued As Integer 'Failed readings in a row

    Dim mMultiplyDivideVal As Integer 'Holds value for multiplying - dividing grid
    Dim mMultiplyDivide As Boolean 'current state of the [x]grid button) if it is true, the multiply/divide functioning is set to multiply, if False, set to divide
    ''' <summary>
    ''' These map onto mMultiplyDivide: the constructor shows "X" on btnMultiplyGrid for MULTIPLY
    ''' (True) and "/" for DIVIDE (False).
    ''' </summary>
    Const MULTIPLY = True
    Const DIVIDE = False

    Dim mAddSubtractVal As Integer 'Holds values for adding/subtracting grid
    Dim mAddSubtract As Boolean 'Current state of the [+] grid button. If True, set to add values, If set to false, set to subtract values.
    ''' <summary>
    ''' These map onto mAddSubtract: ADD (True) shows "+" on btnAddGrid and SUBTRACT (False) shows
    ''' "-".
    ''' </summary>
    Const ADD = True
    Const SUBTRACT = False
    Dim mCurrentReading As Integer 'Holds current reading from the devicecommunications object.
    Dim mOkToPaintGrid As Boolean = False            'this will only be true for two iterations each time after the Add/Minus Value is changed.

    Dim mCountDownToCapture As Integer
    Dim mAutoCount As Integer
    Dim mSaveBtnTriggerTop As Integer
    Dim mSaveBtnTriggerHeight As Integer
    Dim mLastCellCaptured As Boolean
    Dim mAutoScaleData As Boolean
    Dim mDataMinValue As Integer
    Dim mDataMaxValue As Integer
    Dim mDataRange As Integer
    Dim mGridAspectRatio As Single

    'for contour plot
    Dim mpMyXData(100) As Single
    ''' <summary>
    ''' Like the X array, this is declared with upper bound 100, so it holds 101 values indexed 0
    ''' through 100.
    ''' </summary>
    Dim mpMyYData(100) As Single
    Dim mpMyZData(100) As Single

    Dim mnQ As Integer

    Dim mContourPlotVisible As Boolean

    Dim mTxRxSpacing As Integer
    Dim mMaxDepthOfPenetration As Double
    Dim mMinDepthOfPenetration As Double

    ''' <summary>
    ''' The upper bound is 100 in each dimension, so there are 101 by 101 slots indexed from 0.
    ''' </summary>
    Dim mSweepArray(100, 100) As ExaminerCellProperties  'hold all of our data for this sweep
    ''' <summary>
    ''' Same shape as mSweepArray, so a row and column index addresses matching data and colour
    ''' entries.
    ''' </summary>
    Dim mSweepArrayClr(100, 100) As System.Drawing.Color 'Holds all our color data

    Dim FrstTime_22PrbAuto_2SecOffPulse As Boolean
    Dim MsgNoExmHw As String
    Dim MsgHwDiscon As String
    Dim MsgHwConn As String
    Dim MsgEngHwConn As String
    Dim MsgGrkHwConn As String
    Dim MsgTrkHwConn As String
    Dim MsgBtnStart As String
    Dim MsgBtnStop As String
    Dim MsgBtnCapture As String
    Dim MsgBtnStartx10 As String
    Dim MsgBtnStartx4 As String
    Dim MsgSweep As String
    Dim MsgPoint As String
    Dim MsgNoData As String
    Dim msgNoReplayUndefinedData As String
    Dim msgUndefinedDataInGrid As String
    Dim msgEnterIntVal As String
    Dim msgInvalidCorrection As String
    Dim msgErrorSaving As String
    Dim msgErrorPlotting As String
    Dim msgInvalidRowOfData As String
    Dim msgReadingFileProps As String
    Dim msgNumberOfRowsOrColsInvalid As String
    Dim msgFileReadError As String
    Dim msgInvalidDataFile As String
    Dim msgInvalidFileName As String
    Dim msgErrorReadingFile As String
    Dim msgOldFileVer1 As String
    Dim msgOldFileVer2 As String
    Dim msgOldFileVer3 As String
    Dim msgSaveChangesTo As String

    'variable for holding the make and version name gotten from the resource file
    Dim mMakeAndVersion As String
    'wave file names for sounds from the exaininer
    Dim wavExaminerStart As String
    Dim wavExaminerStop As String
    Dim wavExaminerTurn As String
    Dim wavExaminerWelcome As String
    Dim wavExaminerCapture As String
    Dim wavExaminerStep As String
    Dim wavExaminerMove As String
    Dim wavExaminerNext As String
    Dim wavExaminerComplete As String

    ''' <summary>
    ''' Status codes are kept as strings. The third, STATUS_DISCONN, is declared further down among
    ''' the status bar fields.
    ''' </summary>
    Const STATUS_NOHW As String = "1"
    Const STATUS_CONNECTED As String = "2"
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents statusLocation As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Const STATUS_DISCONN As String = "3"
    Friend WithEvents mnuHelp2D As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    Friend WithEvents mnuHelp3D As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTurkish As System.Windows.Forms.MenuItem
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before anything else here, because the rest of the constructor
    ''' writes to menu items, the status bar, text boxes, sliders and the arrow picture box.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        mAutoRead = False
        mFirstTime = True
        mAppTitle = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        ' Language is restored and applied before the remaining settings, using 1 when nothing was
        ' saved.
        gLanguage = SavedSettings.GetSetting("Language", 1)
        SetLanguage(gLanguage)
        mMode = SavedSettings.GetSetting("Mode", 0)
        mGain = SavedSettings.GetSetting("Gain", 0)
        mContourPlotVisible = SavedSettings.GetSetting("ContourPlotVisible", False)
        ' Exactly one of the two view menu items ends up checked, and its caption is copied into
        ' the third status bar panel (index 2).
        If mContourPlotVisible Then
            mnu2DContour.Checked = True
            StatusBar.Panels(2).Text = mnu2DContour.Text
        Else
            mnu2DGrid.Checked = True
            StatusBar.Panels(2).Text = mnu2DGrid.Text
        End If
        ' With no saved layout the grid defaults to 10 rows by 15 columns.
        mRows = SavedSettings.GetSetting("Rows", 10)
        mCols = SavedSettings.GetSetting("Cols", 15)
        mCorrection = SavedSettings.GetSetting("Correction", 0)
        txtCorrection.Text = mCorrection.ToString()
        PlotClrMode = SavedSettings.GetSetting("ColorMode", 0)
        mCollectionMode = SavedSettings.GetSetting("CollectionMode", 1)
        ' SetCollectionMode runs before the capture sound and arrow choices below, both of which
        ' test mCollectionMode.
        SetCollectionMode(mCollectionMode)
        ' The hardware mode takes precedence. HW_MODE1_MAGNET always gets the step sound, even
        ' with COLLECT_MODE_22PRBAUTO. Only other modes let 22PRBAUTO pick the next sound, and
        ' every remaining combination gets the move sound.
        If mMode = HW_MODE1_MAGNET Then
            wavExaminerCapture = wavExaminerStep
        ElseIf mCollectionMode = COLLECT_MODE_22PRBAUTO Then
            wavExaminerCapture = wavExaminerNext
        Else
            wavExaminerCapture = wavExaminerMove
        End If
        mInterval = SavedSettings.GetSetting("Interval", 2)
        mAutoRead = False
        mSweepDir = SavedSettings.GetSetting("SweepDir", 0)
        ' 22PRBAUTO draws its arrow from imglstDirArrows2 with indices 0 to 3, other modes from
        ' imglstDirArrows with 0 to 7. An out-of-range saved direction shows image 0. For example,
        ' mSweepDir = 5 in 22PRBAUTO shows the first image of imglstDirArrows2, while mSweepDir
        ' itself keeps the value 5.
        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
            If mSweepDir >= 0 And mSweepDir <= 3 Then
                picDirArrow.Image = imglstDirArrows2.Images(mSweepDir)
            Else
                picDirArrow.Image = imglstDirArrows2.Images(0)
            End If
        ElseIf mSweepDir >= 0 And mSweepDir <= 7 Then
            picDirArrow.Image = imglstDirArrows.Images(mSweepDir)
        Else
            picDirArrow.Image = imglstDirArrows.Images(0)
        End If
        chkShowGrid.Checked = SavedSettings.GetSetting("GridLines", False)
        ' With grid lines enabled they are drawn light gray; when disabled the grid colour is
        ' black.
        If chkShowGrid.Checked Then
            Grid.GridColor = System.Drawing.Color.LightGray
        Else
            Grid.GridColor = System.Drawing.Color.Black
        End If
        chkInverter.Checked = SavedSettings.GetSetting("Inverter", False)
        chkAbs.Checked = SavedSettings.GetSetting("Abs", False)
        chkShowNumbers.Checked = SavedSettings.GetSetting("ShowNumbers", False)
        mAutoScaleData = SavedSettings.GetSetting("AutoScaleData", True)
        mAddSubtract = SavedSettings.GetSetting("AddSubtract", True)
        mAddSubtractVal = SavedSettings.GetSetting("AddSubtractVal", 0)
        ' The button caption mirrors the restored add/subtract state so the user sees which
        ' operation the slider value applies.
        If mAddSubtract Then
            btnAddGrid.Text = "+"
        Else
            btnAddGrid.Text = "-"
        End If
        ' TrackBar.Value throws ArgumentOutOfRangeException for a value outside Minimum..Maximum.
        ' The saved AddSubtractVal must therefore lie within Slider1's range, or construction
        ' stops here.
        Slider1.Value = mAddSubtractVal
        txtAdd.Text = mAddSubtractVal.ToString()
        mMultiplyDivide = SavedSettings.GetSetting("MultiplyDivide", True)
        mMultiplyDivideVal = SavedSettings.GetSetting("MultiplyDivideVal", 1)
        If mMultiplyDivide Then
            btnMultiplyGrid.Text = "X"
        Else
            btnMultiplyGrid.Text = "/"
        End If
        ' The same range rule applies: the saved MultiplyDivideVal, default 1, must fit Slider4's
        ' Minimum..Maximum.
        Slider4.Value = mMultiplyDivideVal
        txtMultiply.Text = mMultiplyDivideVal.ToString()
        mTxRxSpacing = SavedSettings.GetSetting("TxRxSpacing", 1)
        ' In probe mode both bounds grow linearly with spacing. Spacing 1 gives 0.5 to 3, and
        ' spacing 3 gives 0.5 + 0.112 = 0.612 to 3 + 6 = 9. Any other mode uses the fixed range
        ' 0.3 to 3.0.
        If mMode = HW_MODE0_PROBES Then
            mMinDepthOfPenetration = 0.5 + 0.056 * (mTxRxSpacing - 1)
            mMaxDepthOfPenetration = 3 + 3 * (mTxRxSpacing - 1)
        Else
            mMinDepthOfPenetration = 0.3
            mMaxDepthOfPenetration = 3.0
        End If
        ' The title shows the current file name and the product name, joined by " - ".
        Me.Text = gFileName & " - " & gNameAndVersion
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, when disposing is True; the base
        ' class is disposed in either case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
#End Region
#Region "Windows Designer code"
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents tmrCheckForExaminer As System.Windows.Forms.Timer
    Friend WithEvents tmrReading As System.Windows.Forms.Timer
    Friend WithEvents picDirArrow As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents btnMultiplyGrid As System.Windows.Forms.Button
    Friend WithEvents Slider4 As System.Windows.Forms.TrackBar
    Friend WithEvents btnAddGrid As System.Windows.Forms.Button
    Friend WithEvents Slider1 As System.Windows.Forms.TrackBar
    Friend WithEvents chkShowGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkInverter As System.Windows.Forms.CheckBox
    Friend WithEvents OpenGraph As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlCtrls As System.Windows.Forms.Panel
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents SaveGraph As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtMultiply As System.Windows.Forms.TextBox
    Friend WithEvents tmrFadeIn As System.Windows.Forms.Timer
    Friend WithEvents lblCurrentReading As System.Windows.Forms.Label
    Friend WithEvents btn3D As System.Windows.Forms.Button
    Friend WithEvents btnTrigger As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents txtCorrection As System.Windows.Forms.TextBox
    Friend WithEvents lblCorrection As System.Windows.Forms.Label
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents lblReadingScaled As System.Windows.Forms.Label
    Friend WithEvents lblReading As System.Windows.Forms.Label
    Friend WithEvents chkAbs As System.Windows.Forms.CheckBox
    Friend WithEvents pbAutoRead As System.Windows.Forms.ProgressBar
    Friend WithEvents imglstDirArrows As System.Windows.Forms.ImageList
    Friend WithEvents lblScaledData As System.Windows.Forms.Label
    Friend WithEvents mnuClearGrid As System.Windows.Forms.MenuItem
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblMaxData As System.Windows.Forms.Label
    Friend WithEvents lblMinData As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu3D As System.Windows.Forms.MenuItem
    Friend WithEvents Pesgo1 As Gigasoft.ProEssentials.Pesgo
#End Region

    ''' <summary>
    ''' Fallback data file name, a plain text file.
    ''' </summary>
    Const mDefaultFileName As String = "ExaminerData.txt"
    Friend WithEvents mnu2DContour As System.Windows.Forms.MenuItem
    Friend WithEvents mnu2DGrid As System.Windows.Forms.MenuItem
    Friend WithEvents imglstDirArrows2 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ActiveX MSFlexGrid wrapper; the constructor sets its GridColor from the show-grid checkbox.
    ''' </summary>
    Friend WithEvents Grid As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReplay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnglish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGreek As System.Windows.Forms.MenuItem
End Class
