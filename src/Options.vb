''' <summary>
''' The options dialog. The caller sets the public fields before showing it and reads them back
''' after an OK result. The hardware buttons act on the instrument at once.
''' </summary>
Public Class Options

    ''' <summary>
    ''' Load copies the public fields into the controls, and btnOK_Click copies them back.
    ''' CollectionMode, SweepDir and ClrMode are the exceptions: the click handlers change them
    ''' directly, so they hold the user's choice even after Cancel.
    ''' </summary>
    Public CollectionMode As Integer
    Public SweepDir As Integer
    ''' <summary>
    ''' Rows and Cols hold the grid in the caller's terms. The dialog shows them as sweeps and
    ''' points, and IsHorizontal decides which of the two is the sweep count.
    ''' </summary>
    Public Rows As Integer
    Public Cols As Integer
    Public ClrMode As Integer
    Public Interval As Integer
    ''' <summary>
    ''' Gain is an index into lstGain, 0 to 9. Load selects nothing for a value outside that range.
    ''' </summary>
    Public Gain As Integer
    ''' <summary>
    ''' Mode is HW_MODE1_MAGNET or HW_MODE0_PROBES. Load shows any other value as probes, and OK
    ''' then saves it as HW_MODE0_PROBES.
    ''' </summary>
    Public Mode As Integer
    Public AutoScaleData As Boolean
    Public TxRxSpacing As Integer
    Public ShowSplash As Boolean

    ''' <summary>
    ''' Caption for every message box, set in Options_Load from the assembly name.
    ''' </summary>
    Private mAppTitle As String
    ''' <summary>
    ''' SetLanguage fills these texts in Options_Load. The hardware buttons show them, so they must
    ''' be set before any button can be pressed.
    ''' </summary>
    Private msgErrorSettingMode As String
    Private msgErrorSettingGain As String
    Private msgErrorSettingMagModeGain As String
    Private msgErrorReading As String
    Private msgErrorCheckExHw As String
    Private msgSelModeAndRetry As String
    Private msgSelGainAndRetry As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' SetLanguage runs first so the captions and message texts match gLanguage before the form
        ' is filled. Any language other than Greek or Turkish gives English.
        Call SetLanguage(gLanguage)
        mAppTitle = Reflection.Assembly.GetExecutingAssembly.GetName().Name()

        ' Sweeps are rows for a horizontal sweep direction and columns for a vertical one.
        If IsHorizontal() Then
            ' Rows and Cols are not clamped the way Interval and Spacing are, so a stored value
            ' outside the NumericUpDown range throws here.
            nudSweeps.Value = Rows
            nudPoints.Value = Cols
        Else
            nudSweeps.Value = Cols
            nudPoints.Value = Rows
        End If
        ShowSweepDir()
        ' Setting Checked raises rbCollectionMode_CheckedChanged. That handler reads the same mode
        ' back from the radios and redraws the arrow.
        Select Case CollectionMode
            Case COLLECT_MODE_AUTO
                rbAuto.Checked = True
            Case COLLECT_MODE_22PRBAUTO
                rb22ProbesAuto.Checked = True
            Case Else
                rbManual.Checked = True
        End Select
        ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum to Maximum, so
        ' the saved value is clamped first. For example, an Interval of 0 with a Minimum of 1
        ' shows as 1, and OK then saves 1.
        nudInterval.Value = Math.Max(nudInterval.Minimum, Math.Min(nudInterval.Maximum, Interval))
        chkAutoscaleData.Checked = AutoScaleData
        chkShowSplash.Checked = ShowSplash

        ' The instrument answers one digit, so the gains are 0 to 9.
        For i = 0 To 9
            lstGain.Items.Add(i.ToString)
        Next
        ' An out-of-range gain leaves no item selected. OK then keeps the old Gain (see
        ' btnOK_Click), and Set Gain asks for a selection.
        If Gain >= 0 And Gain <= 9 Then lstGain.SelectedIndex = Gain
        If Mode = HW_MODE1_MAGNET Then
            rbMagnet.Checked = True
        Else
            rbProbes.Checked = True
        End If
        nudSpacing.Value = Math.Max(nudSpacing.Minimum, Math.Min(nudSpacing.Maximum, TxRxSpacing))
    End Sub

    ' The serpentine directions 0, 2, 5 and 7 and the raster directions 0 and 2 sweep along rows.
    Private Function IsHorizontal() As Boolean
        ' In the 22-probe mode, SweepDir is a position in the four-arrow list, so it is compared
        ' with that list's own constants rather than the SWEEP_ ones.
        If CollectionMode = COLLECT_MODE_22PRBAUTO Then Return SweepDir = _22PRBAUTO_SWEEPDIR_RIGHT Or SweepDir = _22PRBAUTO_SWEEPDIR_LEFT
        Return SweepDir = SWEEP_LFT_RT_TP_BTM Or SweepDir = SWEEP_RT_LFT_BTM_TP Or SweepDir = SWEEP_RT_LFT_TP_BTM Or SweepDir = SWEEP_LFT_RT_BTM_TP
    End Function

    ' Collection mode 4 has only the four directions of the second arrow list.
    Private Sub ShowSweepDir()
        If CollectionMode = COLLECT_MODE_22PRBAUTO Then
            ' A direction left over from the eight-direction list can be past the end of the
            ' four-image list. It is reset to _22PRBAUTO_SWEEPDIR_RIGHT so that it both indexes
            ' imglstDirArrows2 and tests correctly in IsHorizontal. Switching back to another mode
            ' does not restore the old direction.
            If SweepDir > _22PRBAUTO_SWEEPDIR_UP Then SweepDir = _22PRBAUTO_SWEEPDIR_RIGHT
            ' The image index is the direction value itself, so the order of the images in each
            ' list must follow the order of the direction constants.
            picSweepDir.Image = imglstDirArrows2.Images(SweepDir)
        Else
            picSweepDir.Image = imglstDirArrows.Images(SweepDir)
        End If
    End Sub

    Private Sub picSweepDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picSweepDir.Click
        If CollectionMode = COLLECT_MODE_22PRBAUTO Then
            ' The direction cycles through the four values of this mode: 3 + 1 = 4, and 4 Mod 4 =
            ' 0, so it returns to the first arrow.
            SweepDir = (SweepDir + 1) Mod 4
        Else
            ' The direction cycles through all eight arrows: from 7, (7 + 1) Mod 8 = 0.
            SweepDir = (SweepDir + 1) Mod 8
        End If
        ShowSweepDir()
    End Sub

    ''' <summary>
    ''' One handler serves all three radios. It fires for the radio that is unchecked as well as for
    ''' the one that is checked, so it takes the mode from whichever radio is checked now rather
    ''' than from the sender.
    ''' </summary>
    Private Sub rbCollectionMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbManual.CheckedChanged, rbAuto.CheckedChanged, rb22ProbesAuto.CheckedChanged
        If rbAuto.Checked Then
            CollectionMode = COLLECT_MODE_AUTO
        ElseIf rb22ProbesAuto.Checked Then
            CollectionMode = COLLECT_MODE_22PRBAUTO
        Else
            CollectionMode = COLLECT_MODE_MANUAL
        End If
        ' The mode decides which arrow list and which range of directions apply, so the arrow is
        ' redrawn. When switching into the 22-probe mode, this call may also reset SweepDir.
        ShowSweepDir()
    End Sub

    ' A strip of the 37 colours of the current scheme.
    Private Sub picColorScheme_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picColorScheme.Paint
        Dim i As Integer
        ' Each colour gets an equal share of the width. For example, a 370-pixel strip and 37
        ' colours give w = 10, so colour i starts at x = 10 × i.
        Dim w As Single = picColorScheme.ClientSize.Width / (MAX_COLOR_IDX + 1)
        For i = MIN_COLOR_IDX To MAX_COLOR_IDX
            ' PlotClrArray is indexed by scheme and then by colour, and each entry is an ARGB
            ' integer.
            Using b As New SolidBrush(Color.FromArgb(PlotClrArray(ClrMode, i)))
                ' The extra pixel of width covers the fractional edges, so no gaps show between
                ' neighbouring blocks when w is not a whole number.
                e.Graphics.FillRectangle(b, i * w, 0, w + 1, picColorScheme.ClientSize.Height)
            End Using
        Next
    End Sub

    Private Sub picColorScheme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picColorScheme.Click
        ' The scheme cycles 0, 1, 2 and back to 0, because (2 + 1) Mod 3 = 0. Invalidate repaints
        ' the strip with the new scheme.
        ClrMode = (ClrMode + 1) Mod 3
        picColorScheme.Invalidate()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' IsHorizontal uses the SweepDir the user may have just changed, so the same spin boxes
        ' can map differently from Load. For example, with Rows 10 and Cols 20 under a horizontal
        ' direction, switching to a vertical direction and pressing OK gives Cols 10 and Rows 20.
        If IsHorizontal() Then
            ' NumericUpDown.Value is a Decimal, and it is converted to Integer on assignment.
            Rows = nudSweeps.Value
            Cols = nudPoints.Value
        Else
            Cols = nudSweeps.Value
            Rows = nudPoints.Value
        End If
        Interval = nudInterval.Value
        AutoScaleData = chkAutoscaleData.Checked
        ShowSplash = chkShowSplash.Checked
        ' With no gain selected, the value the caller passed in is kept.
        If lstGain.SelectedIndex >= 0 Then Gain = lstGain.SelectedIndex
        If rbMagnet.Checked Then
            Mode = HW_MODE1_MAGNET
        Else
            Mode = HW_MODE0_PROBES
        End If
        TxRxSpacing = nudSpacing.Value
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only the fields copied in btnOK_Click are held back. SweepDir, CollectionMode and
        ' ClrMode stay as clicked.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSetGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetGain.Click
        If lstGain.SelectedIndex < 0 Then
            MsgBox(msgSelGainAndRetry, MsgBoxStyle.Exclamation, mAppTitle)
        ElseIf Not SetExaminerGain(lstGain.SelectedIndex) Then
            MsgBox(msgErrorSettingGain & vbCrLf & msgErrorCheckExHw, MsgBoxStyle.Exclamation, mAppTitle)
        End If
    End Sub

    ' Magnet mode works at gain 1.
    Private Sub btnSetMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetMode.Click
        If Not rbProbes.Checked And Not rbMagnet.Checked Then
            MsgBox(msgSelModeAndRetry, MsgBoxStyle.Exclamation, mAppTitle)
        ElseIf Not SetExaminerMode(If(rbMagnet.Checked, HW_MODE1_MAGNET, HW_MODE0_PROBES)) Then
            MsgBox(msgErrorSettingMode & vbCrLf & msgErrorCheckExHw, MsgBoxStyle.Exclamation, mAppTitle)
        ElseIf rbMagnet.Checked Then
            ' After a successful switch to magnet mode, gain 1 is sent and selected in the list,
            ' so an OK afterwards also saves Gain = 1.
            If SetExaminerGain(1) Then
                lstGain.SelectedIndex = 1
            Else
                MsgBox(msgErrorSettingMagModeGain & vbCrLf & msgErrorCheckExHw, MsgBoxStyle.Exclamation, mAppTitle)
            End If
        End If
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim reading As Integer
        ' GetExaminerReading fills reading through its ByRef argument and returns False on
        ' failure.
        If GetExaminerReading(reading) Then
            lblReading.Text = reading.ToString
        Else
            ' The label is cleared so that an earlier reading is not taken for the current one.
            lblReading.Text = ""
            MsgBox(msgErrorReading & vbCrLf & msgErrorCheckExHw, MsgBoxStyle.Exclamation, mAppTitle)
        End If
    End Sub

    Private Sub btnLedOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLedOn.Click
        ExaminerLed(True)
    End Sub

    Private Sub btnBlinkLed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlinkLed.Click
        Dim i As Integer
        ' Three cycles of 250 ms on and 250 ms off, about 1.5 s in all.
        For i = 1 To 3
            ExaminerLed(True)
            Delay_mS(250)
            ExaminerLed(False)
            Delay_mS(250)
        Next
    End Sub

    Private Sub btnLedOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLedOff.Click
        ExaminerLed(False)
    End Sub

    ''' <summary>
    ''' Each branch sets the same controls and messages. A new control or message needs a line in
    ''' all three branches, or it keeps its designer text in the languages that were skipped.
    ''' </summary>
    Private Sub SetLanguage(ByVal Language As Integer)
        Select Case Language
            Case LANGUAGE_TYPES.GREEK
                Me.Text = grkExaminerOptions
                grpGridSetup.Text = grkGridSetup
                lblSelectGridSize.Text = grkSelectGridSize
                lblSweeps.Text = grkSweeps
                lblPoints.Text = grkPoints
                lblClickImage.Text = grkClickImage
                lblSelectData.Text = grkSelectData
                rbManual.Text = grkManual
                rbAuto.Text = grkAuto
                rb22ProbesAuto.Text = grk22ProbesAuto
                lblInterval.Text = grkInterval
                lblColorScheme.Text = grkColorScheme
                chkAutoscaleData.Text = grkAutoscaleData
                chkShowSplash.Text = grkShowSplash
                btnOK.Text = grkOk
                btnCancel.Text = grkCancel
                grpExHwSetup.Text = grkExHwSetup
                lblSelOpAmpGain.Text = grkSelOpAmpGain
                btnSetGain.Text = grkSetGain
                lblSelExMode.Text = grkSelExMode
                btnSetMode.Text = grkSetMode
                rbProbes.Text = grkProbes
                rbMagnet.Text = grkMagnet
                lblGetCurrReading.Text = grkGetCurrReading
                btnRead.Text = grkRead
                btnLedOn.Text = grkLedOn
                btnBlinkLed.Text = grkBlinkLed
                btnLedOff.Text = grkLedOff
                lblSpacing.Text = grkSpacing

                msgErrorSettingMode = grkErrorSettingMode
                msgErrorSettingGain = grkErrorSettingGain
                msgErrorSettingMagModeGain = grkErrorSettingMagModeGain
                msgErrorReading = grkErrorReading
                msgErrorCheckExHw = grkErrorCheckExHw
                msgSelModeAndRetry = grkSelModeAndRetry
                msgSelGainAndRetry = grkSelGainAndRetry
            Case LANGUAGE_TYPES.TURKISH
                Me.Text = trkExaminerOptions
                grpGridSetup.Text = trkGridSetup
                lblSelectGridSize.Text = trkSelectGridSize
                lblSweeps.Text = trkSweeps
                lblPoints.Text = trkPoints
                lblClickImage.Text = trkClickImage
                lblSelectData.Text = trkSelectData
                rbManual.Text = trkManual
                rbAuto.Text = trkAuto
                rb22ProbesAuto.Text = trk22ProbesAuto
                lblInterval.Text = trkInterval
                lblColorScheme.Text = trkColorScheme
                chkAutoscaleData.Text = trkAutoscaleData
                chkShowSplash.Text = trkShowSplash
                btnOK.Text = trkOk
                btnCancel.Text = trkCancel
                grpExHwSetup.Text = trkExHwSetup
                lblSelOpAmpGain.Text = trkSelOpAmpGain
                btnSetGain.Text = trkSetGain
                lblSelExMode.Text = trkSelExMode
                btnSetMode.Text = trkSetMode
                rbProbes.Text = trkProbes
                rbMagnet.Text = trkMagnet
                lblGetCurrReading.Text = trkGetCurrReading
                btnRead.Text = trkRead
                btnLedOn.Text = trkLedOn
                btnBlinkLed.Text = trkBlinkLed
                btnLedOff.Text = trkLedOff
                lblSpacing.Text = trkSpacing

                msgErrorSettingMode = trkErrorSettingMode
                msgErrorSettingGain = trkErrorSettingGain
                msgErrorSettingMagModeGain = trkErrorSettingMagModeGain
                msgErrorReading = trkErrorReading
                msgErrorCheckExHw = trkErrorCheckExHw
                msgSelModeAndRetry = trkSelModeAndRetry
                msgSelGainAndRetry = trkSelGainAndRetry
            Case Else
                Me.Text = engExaminerOptions
                grpGridSetup.Text = engGridSetup
                lblSelectGridSize.Text = engSelectGridSize
                lblSweeps.Text = engSweeps
                lblPoints.Text = engPoints
                lblClickImage.Text = engClickImage
                lblSelectData.Text = engSelectData
                rbManual.Text = engManual
                rbAuto.Text = engAuto
                rb22ProbesAuto.Text = eng22ProbesAuto
                lblInterval.Text = engInterval
                lblColorScheme.Text = engColorScheme
                chkAutoscaleData.Text = engAutoscaleData
                chkShowSplash.Text = engShowSplash
                btnOK.Text = engOk
                btnCancel.Text = engCancel
                grpExHwSetup.Text = engExHwSetup
                lblSelOpAmpGain.Text = engSelOpAmpGain
                btnSetGain.Text = engSetGain
                lblSelExMode.Text = engSelExMode
                btnSetMode.Text = engSetMode
                rbProbes.Text = engProbes
                rbMagnet.Text = engMagnet
                lblGetCurrReading.Text = engGetCurrReading
                btnRead.Text = engRead
                btnLedOn.Text = engLedOn
                btnBlinkLed.Text = engBlinkLed
                btnLedOff.Text = engLedOff
                lblSpacing.Text = engSpacing

                msgErrorSettingMode = engErrorSettingMode
                msgErrorSettingGain = engErrorSettingGain
                msgErrorSettingMagModeGain = engErrorSettingMagModeGain
                msgErrorReading = engErrorReading
                msgErrorCheckExHw = engErrorCheckExHw
                msgSelModeAndRetry = engSelModeAndRetry
                msgSelGainAndRetry = engSelGainAndRetry
        End Select
    End Sub

End Class
