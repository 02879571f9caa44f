' Runs the main form's serial-port, options and file-open handlers. A scan timer tries one serial
' port per tick until a device answers the identification query. A reading timer then polls that
' device, shows each value and, during auto-read, captures cells into the grid after a set number
' of good ticks. Six failed readings in a row close the port and restart the scan timer. The
' options dialog and the trigger button change the collection settings that the reading timer and
' grid depend on, and opening a saved text file rebuilds the grid from its header and data rows.
Option Explicit On 

Imports System.Threading
Imports System.ComponentModel


Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps mFirstTime; the Activated handler reads it to decide whether activating the form
    ''' starts the fade-in timer.
    ''' </summary>
    Public Property FirstTime() As Boolean
        Get
            Return mFirstTime
        End Get
        Set(ByVal Value As Boolean)
            mFirstTime = Value
        End Set
    End Property

#Region " Form Event Procedures "

    'PURPOSE: When the user activates the form, start the 
    'timer to fade in the form.
    Private Sub MainWin_Activated(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so the fade-in only runs while
        ' FirstTime is True. tmrReading_Tick ignores ticks while tmrFadeIn is enabled, so no
        ' reading is shown during the fade.
        If FirstTime Then
            tmrFadeIn.Start()
        End If
    End Sub
    'PURPOSE: Handle application closing logic.  Save all
    'settings.
    Private Sub MainWin_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The Finally drops the port reference even if Close throws. With no Catch, such an
        ' exception still leaves the handler before any setting below is written.
        Try
            ComPort.Close()
        Finally
            ComPort = Nothing
        End Try
        ' These values are saved on every close, whether or not they changed. TxRxSpacing in
        ' particular is written here and not when the options dialog changes it.
        SavedSettings.PutSetting("Correction", mCorrection)
        SavedSettings.PutSetting("GridLines", chkShowGrid.Checked)
        SavedSettings.PutSetting("Inverter", chkInverter.Checked)
        SavedSettings.PutSetting("Abs", chkAbs.Checked)
        SavedSettings.PutSetting("ShowNumbers", chkShowNumbers.Checked)
        SavedSettings.PutSetting("AddSubtract", mAddSubtract)
        SavedSettings.PutSetting("AddSubtractVal", mAddSubtractVal)
        SavedSettings.PutSetting("MultiplyDivide", mMultiplyDivide)
        SavedSettings.PutSetting("MultiplyDivideVal", mMultiplyDivideVal)
        SavedSettings.PutSetting("ContourPlotVisible", mContourPlotVisible)
        SavedSettings.PutSetting("TxRxSpacing", mTxRxSpacing)
    End Sub
#End Region

#Region " Menu Event Procedures "

    'PURPOSE: Show the options dialog box.
    Private Sub mnuOptions_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuOptions.Click
        '6/23
        Dim objOptions As New Options
        'Variables to determine what changes the user makes 
        'to data.
        Dim changedConfig As Boolean
        Dim changedDims As Boolean
        '<<Added 6/13 so reading is suspended while options are chosen.
        Dim wasReadingSuspended As Boolean = False
        Dim wasPortScanSuspended As Boolean = False
        ' Both timers are paused so that no reading or port probe runs while the modal dialog is
        ' open. The flags remember which timers to re-enable afterwards. Auto-read is stopped
        ' outright and is not restarted when the dialog closes.
        If tmrReading.Enabled = True Then
            Call AutoReadStop()
            wasReadingSuspended = True
            tmrReading.Enabled = False
        End If
        If tmrCheckForExaminer.Enabled = True Then
            wasPortScanSuspended = True
            tmrCheckForExaminer.Enabled = False
        End If
        'Set up options dialog box with initial values.
        objOptions.CollectionMode = Me.mCollectionMode
        objOptions.SweepDir = Me.mSweepDir
        objOptions.Rows = Me.mRows
        objOptions.Cols = Me.mCols
        objOptions.ClrMode = PlotClrMode
        objOptions.Interval = Me.mInterval
        objOptions.Gain = Me.mGain
        objOptions.Mode = Me.mMode
        objOptions.AutoScaleData = mAutoScaleData
        objOptions.TxRxSpacing = mTxRxSpacing
        objOptions.ShowSplash = gShowSplash
        'Display options dialog box.
        If (objOptions.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            'User clicked OK on dialog box.
            'Write only changed properties dialog box to the
            'MainWin form.
            'Handle property changes.
            'Make change to plot colors.
            changedConfig = False
            changedDims = False
            ' A change to rows, columns, sweep direction or collection mode sets changedDims. The
            ' grid is then rebuilt below, which also resets the window title to the default file
            ' name.
            If (mRows <> objOptions.Rows) Or (mCols <> objOptions.Cols) Then
                mRows = objOptions.Rows
                SavedSettings.PutSetting("Rows", mRows)
                mCols = objOptions.Cols
                SavedSettings.PutSetting("Cols", mCols)
                changedDims = True
            End If
            If (mSweepDir <> objOptions.SweepDir) Then
                mSweepDir = objOptions.SweepDir
                SavedSettings.PutSetting("SweepDir", mSweepDir)
                changedDims = True
            End If
            ' SetCollectionMode is called with the new mode before mCollectionMode is updated.
            ' Entering the 22-probe auto mode also powers 5V and arms the flag that makes the next
            ' x4/x10 start send a 2000 ms pulse-off.
            If (mCollectionMode <> objOptions.CollectionMode) Then
                SetCollectionMode(objOptions.CollectionMode)
                mCollectionMode = objOptions.CollectionMode
                SavedSettings.PutSetting("CollectionMode", mCollectionMode)
                changedDims = True
                If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                    Call TurnOn5V()
                    FrstTime_22PrbAuto_2SecOffPulse = True
                End If
            End If

            ' Colour mode and scaling changes only need a repaint (changedConfig), not a new grid.
            If (PlotClrMode <> objOptions.ClrMode) Then
                PlotClrMode = objOptions.ClrMode
                SavedSettings.PutSetting("ColorMode", PlotClrMode)
                changedConfig = True
            End If
            If (mAutoScaleData <> objOptions.AutoScaleData) Then
                mAutoScaleData = objOptions.AutoScaleData
                Call ScalingControls_HideShow(mAutoScaleData)
                SavedSettings.PutSetting("AutoScaleData", mAutoScaleData)
                changedConfig = True
                ' When auto scaling is switched off, fixed scale values are computed at once so
                ' that the manual scaling controls have starting values.
                If mAutoScaleData = False Then
                    Call FindInitialScaleValues()
                End If
            End If

            ' A rebuilt grid must also be repainted, so changedDims forces changedConfig. The
            ' contour plot is only rebuilt when it is currently shown.
            If changedDims Then
                SetupGrid()
                '7/29/03
                If Pesgo1.Visible Then
                    SetupContourPlot()
                End If

                changedConfig = True
                gFileName = mDefaultFileName
                Me.Text = gFileName & " - " & gNameAndVersion
            End If
            If changedConfig Then
                PaintGrid()
                If Pesgo1.Visible Then
                    UpdateContourPlot()
                End If
            End If
            If (mInterval <> objOptions.Interval) Then
                mInterval = objOptions.Interval
                SavedSettings.PutSetting("Interval", mInterval)
            End If
            ' The arrow comes from one of two image lists, chosen by collection mode and indexed
            ' by mSweepDir. Every sweep direction must therefore be a valid index in both lists.
            If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                Me.picDirArrow.Image = Me.imglstDirArrows2.Images.Item(mSweepDir)
            Else
                Me.picDirArrow.Image = Me.imglstDirArrows.Images.Item(mSweepDir)
            End If
            If (mGain <> objOptions.Gain) Then
                mGain = objOptions.Gain
                SavedSettings.PutSetting("Gain", mGain)
            End If
            ' Probe mode clears Abs and Inverter and keeps 9V off. Any other mode sets both
            ' checkboxes and turns on 9V as well as 5V. These checkbox states then drive how
            ' tmrReading_Tick shows readings.
            If (mMode <> objOptions.Mode) Then
                mMode = objOptions.Mode
                SavedSettings.PutSetting("Mode", mMode)
                If mMode = HW_MODE0_PROBES Then
                    chkAbs.Checked = False
                    chkInverter.Checked = False
                    Call TurnOn5V()
                    Call TurnOff9V()
                Else
                    chkAbs.Checked = True
                    chkInverter.Checked = True
                    Call TurnOn5V()
                    Call TurnOn9V()
                End If
            End If
            '7/2/03
            If mMode = HW_MODE0_PROBES Then
                ' The capture sound is recomputed on every OK, even when the mode is unchanged,
                ' because it depends on both the hardware mode and the collection mode.
                If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                    wavExaminerCapture = wavExaminerNext
                Else
                    wavExaminerCapture = wavExaminerMove
                End If
            Else
                wavExaminerCapture = wavExaminerStep
            End If

            mTxRxSpacing = objOptions.TxRxSpacing
            '9/13/03
            If mMode = HW_MODE0_PROBES Then
                ' In probe mode the depth range grows with spacing. For spacing 1 it is 0.5 to 3.
                ' For spacing 2 it is 0.556 to 6 (0.5 + 0.056 and 3 + 3). Other modes use a fixed
                ' 0.3 to 3.
                mMinDepthOfPenetration = 0.5 + (0.056 * (mTxRxSpacing - 1))
                mMaxDepthOfPenetration = 3 + ((3) * (mTxRxSpacing - 1))
            Else
                mMinDepthOfPenetration = 0.3
                mMaxDepthOfPenetration = 3
            End If

            ' ShowSplash is saved straight away, unlike the spacing above, which is saved only
            ' when the form closes.
            gShowSplash = objOptions.ShowSplash
            SavedSettings.PutSetting("ShowSplash", gShowSplash)
        End If
        ' Timers are re-enabled only if they were running before the dialog opened, whether the
        ' user clicked OK or Cancel.
        objOptions = Nothing
        '<<Added 6/13 so reading is suspended while options are chosen.
        If wasReadingSuspended Then
            tmrReading.Enabled = True
        End If
        '8/2/03
        If wasPortScanSuspended Then
            tmrCheckForExaminer.Enabled = True
        End If
        'makes the arrow keys work
        Grid.Focus()
    End Sub

    'PURPOSE: Show the about dialog box.
    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim objAbout As New About
        objAbout.ShowDialog()
    End Sub

    'PURPOSE: Exit the application.
    Private Sub mnuExit_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Triggers, COM Port Event Procedures"
    '***************************** COM PORT RELATED EVENT PROCEDURES *******************************

    Private Function CheckForExaminer(ByVal port As Integer) As Boolean

        'Try setting up the COM port.  If an error occurs, it could be
        'because the COM port is in use by some other application.
        Dim readBuffer(20) As Char
        'Set initial value.
        CheckForExaminer = False
        ' Handshake at 19200 baud, 8 data bits, no parity, 1 stop bit. A "?" followed by a
        ' carriage return asks the device to identify itself. The reply is expected as a
        ' 9-character name and then a 5-character version.
        Try
            'opens the serial port
            ComPort.Open(port, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 128)

            'selects the Single read mode
            ComPort.Write("?")
            ComPort.Write(vbCr)

            ' The 50 ms sleep gives the device time to reply before exactly 9 characters are
            ' requested. InputStreamString then holds whatever that read returned.
            ComPort.BufferSize = 40 '20030914
            System.Threading.Thread.Sleep(50)
            ComPort.Read(9)
            Dim ver As String = ComPort.InputStreamString
            ' Both accepted names are 9 characters long and include the trailing space. The next 5
            ' characters are appended to form mMakeAndVersion, which the status message shows.
            If ver = "EXAMINER " Or ver = "EXPLORER " Then
                '9/7/03
                ComPort.Read(5)
                mMakeAndVersion = ver & ComPort.InputStreamString
                CheckForExaminer = True
                '9/7/03
                ComPort.ClearInputBuffer()
                ' Exit Try skips the Close below, so the port stays open for tmrReading_Tick.
                ' Leftover input is cleared first, so the first reading is not mixed with the
                ' handshake reply.
                Exit Try
            End If

            ' A port that answered with anything else is closed, so the next tick can try
            ' another port. Any exception, such as a port that is missing or in use, is
            ' swallowed, the port closed, and the function returns False.
            ComPort.Close()
        Catch ex As Exception
            ComPort.Close()
        End Try

        ' On success, the current mode and gain are sent to the device straight away. The status
        ' bar is set to connected, and the panel Tag records that state.
        If CheckForExaminer = True Then
            Call SetExaminerMode(mMode)
            Call SetExaminerGain(mGain)
            MsgEngHwConn = mMakeAndVersion & " CONNECTED ON PORT " & Str(port).Trim & "."
            MsgGrkHwConn = mMakeAndVersion & " ΣΥΝΔΕΘΗΚΕ ΣΤΗΝ ΘΥΡΑ " & Str(port).Trim & "."
            MsgTrkHwConn = mMakeAndVersion & " PORT " & Str(port).Trim & " DAN BAGLANDI."
            ' All three language strings are built each time. Only the one matching gLanguage is
            ' shown, with English for any other language value.
            If gLanguage = LANGUAGE_GREEK Then
                MsgHwConn = MsgGrkHwConn
            ElseIf gLanguage = LANGUAGE_TURKISH Then
                MsgHwConn = MsgTrkHwConn
            Else
                MsgHwConn = MsgEngHwConn
            End If
            Me.StatusBar.Panels(0).Text = MsgHwConn
            Me.StatusBar.Panels(0).Tag = STATUS_CONNECTED
            Exit Function
        End If

        CheckForExaminer = False

    End Function

#End Region

#Region "Triggers, Tick Event Procedures"
    '*********************** Triggers, Tick Event Procedures *************************
    'PURPOSE: To process all Examiner Triggers
    Private Sub btnOptions_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnOptions.Click
        Call mnuOptions_Click(sender, e)
    End Sub

    Private Sub tmrCheckForExaminer_Tick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles tmrCheckForExaminer.Tick
        ' Each tick tries the next port, wrapping from MAX_PORT_NUMBER back to 1. A scan of N
        ' ports therefore takes N ticks.
        mPortNo += 1
        If mPortNo > MAX_PORT_NUMBER Then mPortNo = 1
        If CheckForExaminer(mPortNo) Then
            Me.tmrCheckForExaminer.Stop()
            ' Because every tick increments before it probes, moving back one makes the next scan
            ' start with the port that just answered. For example, a device found on port 3 leaves
            ' mPortNo at 2, and the next scan tries 3 first.
            mPortNo -= 1
            'Stop checking the port.
            'Change the StatusBar text.
            'Enable reading.
            System.Windows.Forms.Application.DoEvents()
            '9/9/03
            If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                ' Reconnecting in 22-probe auto mode re-powers 5V and re-arms the 2000 ms
                ' pulse-off for the next x4/x10 start.
                Call TurnOn5V()
                FrstTime_22PrbAuto_2SecOffPulse = True
            End If
            ' Reading starts only once the scan timer has stopped, so the two timers never both
            ' use the port at this point.
            Call tmrReading.Start()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub tmrReading_Tick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles tmrReading.Tick

        'Don't read value until fade in complete.
        If (tmrFadeIn.Enabled = True) Then Exit Sub
        ' Gain and mode are sent again on every tick, so the device matches the current settings
        ' even after a reconnect or an options change.
        Call SetExaminerGain(mGain)
        Call SetExaminerMode(mMode)

        Dim reading As Integer
        If GetExaminerReading(reading) Then
            ' Any good reading resets the failure count, so only failures in a row count towards a
            ' disconnect.
            mRxWasReadingDiscontinued = 0
            If chkAbs.Checked Then
                mCurrentReading = Math.Abs(reading)
            Else
                mCurrentReading = reading
            End If

            lblReading.Text = Str(mCurrentReading)
            '8/22/03
            reading = ConvertDataToColor(mCurrentReading)
            lblReadingScaled.Text = Str(reading)
            '8/22/03
            If reading = -1 Then '9/23/03
                reading = 37
            End If

            ' PlotClrArray is indexed by colour mode and then colour index. The value stored there
            ' is turned into a colour with FromArgb.
            lblReadingScaled.BackColor = Color.FromArgb(PlotClrArray(PlotClrMode, reading))

            If mAutoRead Then
                ' The countdown climbs once per good reading and drives the progress bar, so it
                ' must stay within pbAutoRead's Maximum or the assignment throws. A capture
                ' happens when it reaches twice mInterval. With mInterval = 2, every fourth good
                ' tick captures a cell and resets the count.
                mCountDownToCapture += 1
                Me.pbAutoRead.Value = mCountDownToCapture
                '9/9/03... 1.0 Seconds With 100 ms tmrReading causes problems for some reason
                'Break up the timer function (when 3, set to 250 (4 per second, interval 1, set to 500 msec)
                '              Making tmrReading = 100ms results in a 103 msec delay.  Perhaps because of machine "Sleep(3)" - requires minimum time to kill??
                'could eliminate sleep function or have the interval timer for reading greater than 100 ms?
                'besides, this is not essential after Version 1.43 - can lower the interval rate to 5 per second (for 2.0 second) and then raise the threshhold as high as 100 (or whatever)
                If mCountDownToCapture >= (mInterval + mInterval) Then
                    mCountDownToCapture = 0
                    Call CaptureAndShift(True)
                    ' CaptureAndShift sets mLastCellCaptured when it fills the final cell;
                    ' auto-read then stops, and otherwise it goes on to the next cell.
                    If mLastCellCaptured Then
                        Call AutoReadStop()

                    Else
                        ' In 22-probe auto mode the device gets a 100 ms pulse-off between
                        ' captures. The reading timer is disabled around the pulse so that no tick
                        ' runs during it.
                        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                            'If version is Explorer 1.1, then we have to go through and pulse off(fast) the Examiner
                            '9/9/03
                            tmrReading.Enabled = False
                            PulseOff(100)
                            tmrReading.Enabled = True
                        End If
                    End If
                End If
            End If

        Else
            'The device can have errors in reading data.  
            'Only turn off if there are more than 5 errors in a row.

            mRxWasReadingDiscontinued += 1
            ' The sixth failure in a row (count above 5) stops auto-read and reading, clears and
            ' closes the port, and shows the disconnected status. The scan timer is then restarted
            ' to look for the device again.
            If mRxWasReadingDiscontinued > 5 Then
                Call AutoReadStop()
                mRxWasReadingDiscontinued = 0
                Me.tmrReading.Stop()
                System.Windows.Forms.Application.DoEvents()
                ComPort.ClearInputBuffer()
                ComPort.Close()
                Me.StatusBar.Panels(0).Text = MsgHwDiscon
                Me.StatusBar.Panels(0).Tag = STATUS_DISCONN
                Me.tmrCheckForExaminer.Start()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
    End Sub

#End Region

#Region "Triggers, Click Event Procedures"
    ' Click Event Procedures
    'PURPOSE:  Capture a reading to the vb grid.
    Private Sub btnTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrigger.Click
        ' The button's caption acts as its state. The click dispatches on which of the four
        ' captions is currently shown, and a caption matching none of them does nothing.
        If btnTrigger.Text = MsgBtnCapture Then
            Call CaptureAndShift(True)
        ElseIf btnTrigger.Text = MsgBtnStart Then
            Call AutoReadStart()
            'added 7/2/03
            PlayWav(wavExaminerStart)
        ElseIf btnTrigger.Text = MsgBtnStartx4 Or btnTrigger.Text = MsgBtnStartx10 Then
            '7/3/03
            PlayWav(wavExaminerStart)
            ' The first x4/x10 start after entering 22-probe auto mode or reconnecting sends a
            ' 2000 ms pulse-off and clears the flag. Later starts re-power 5V and resend gain and
            ' mode instead.
            If FrstTime_22PrbAuto_2SecOffPulse Then
                Call PulseOff(2000)
                FrstTime_22PrbAuto_2SecOffPulse = False
            Else
                Call TurnOn5V()
                Call SetExaminerGain(mGain)
                Call SetExaminerMode(mMode)
            End If
            ' x4/x10 starts force the interval to 2, so auto-read captures every fourth good
            ' reading. This overwrites the interval chosen in the options dialog; that setting is
            ' saved only when the options dialog changes it, not here.
            mInterval = 2
            Call AutoReadStart()
            ' The count is reset after AutoReadStart returns.
            mAutoCount = 0
        ElseIf btnTrigger.Text = MsgBtnStop Then
            Call AutoReadStop()
            'added 7/2/03
            PlayWav(wavExaminerStop)
        End If
    End Sub

#End Region

#Region "File Menu, Ribbon Bar Event Procedures"
    'PURPOSE:  Open a saved grid.
    Private Sub mnuOpen_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim fileNumber As Integer
        Dim col, row, fileRows As Integer
        Dim fileReadType As Integer
        Dim errorDetail As String
        Dim dataStr As String
        Dim inputStr As String
        Dim msg As String
        Dim oldFileMsg As String
        Dim separatorPosition As Integer
        Dim errorFound As Boolean
        Dim dataArrayVal As Integer

        Dim mainBarOpts As MainWindowProperties

        'File Open Dialog Box
        If OpenGraph.InitialDirectory = "" Then
            ' The first open starts in the program folder; later opens keep the last folder used.
            OpenGraph.InitialDirectory = Application.StartupPath
        End If
        OpenGraph.Filter = "Text files (*.txt)|*.txt"
        OpenGraph.FileName = ""
        If OpenGraph.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        '8/17/03
        OpenGraph.InitialDirectory = System.IO.Path.GetDirectoryName(OpenGraph.FileName)
        ' Both the open and save dialogs start in the folder of the file just chosen.
        SaveGraph.InitialDirectory = System.IO.Path.GetDirectoryName(OpenGraph.FileName)

        errorFound = False
        msg = msgErrorReadingFile & vbCrLf '.......Error reading file:
        errorDetail = ""

        Try
            ' An empty file name sets the error and leaves the Try before any file is opened.
            If OpenGraph.FileName = "" Then
                errorDetail = msgInvalidFileName
                errorFound = True
                Exit Try
            End If
            'Find next available file number.
            fileNumber = FreeFile()
            'Open input stream.
            FileOpen(fileNumber, OpenGraph.FileName, OpenMode.Input)

            'First line in file tells the file type and version.
            inputStr = LineInput(fileNumber)
            ' The first line must start with the product header. A file without it is rejected
            ' with msgInvalidDataFile, and no more lines are read.
            If Not inputStr.StartsWith("Examiner Data File") Then
                errorDetail = msgInvalidDataFile
                errorFound = True
            Else
                ' A file whose header does not name V2 is read as version 1. The user is shown an
                ' information message, and then the size line and data rows are still loaded.
                ' Sweep direction and collection mode keep their current values.
                If Not inputStr.StartsWith("Examiner Data File V2") Then
                    '"Original Data File for Examiner", a version 1 file, no longer supported...
                    fileReadType = 1
                    oldFileMsg = OpenGraph.FileName & vbCrLf & vbCrLf & msgOldFileVer1 & vbCrLf & msgOldFileVer2 & vbCrLf & vbCrLf & msgOldFileVer3
                    MsgBox(oldFileMsg, MsgBoxStyle.Information, mAppTitle)
                    errorDetail = "Invalid Row x Col."
                    inputStr = LineInput(fileNumber)
                    ' A version 1 size line is "COLSxROWS" with columns first, e.g. "20x30"
                    ' gives col = 20 and fileRows = 30. A line without "x" makes
                    ' Substring(0, -1) throw, which is reported as "Invalid Row x Col."
                    separatorPosition = inputStr.IndexOf("x")
                    col = CInt(inputStr.Substring(0, separatorPosition))
                    inputStr = inputStr.Remove(0, separatorPosition + 1)
                    fileRows = CInt(inputStr)
                Else
                    '"Original Data File for Examiner V2", the only version 2 file...
                    fileReadType = 2
                    ' Each step sets errorDetail before it reads, so when a later line throws, the
                    ' Catch leaves errorDetail naming the field that failed and the message below
                    ' reports it.
                    errorDetail = "Invalid Mode." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    ' Each V2 header line is "Key=Value", and the keys must come in this fixed
                    ' order. A wrong key throws msgFileReadError, and a line without "=" makes
                    ' Substring(0, -1) throw. Either way the Catch reports the errorDetail set for
                    ' that field.
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Mode" Then
                        mainBarOpts.Mode = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid Gain." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Gain" Then
                        mainBarOpts.Gain = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid ContourPlotVisible." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "ContourPlotVisible" Then
                        mainBarOpts.ContourPlotVisible = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid Rows." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Rows" Then
                        mainBarOpts.Rows = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid Cols." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Cols" Then
                        mainBarOpts.Cols = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid Correction." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Correction" Then
                        mainBarOpts.Correction = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid PlotClrMode." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "PlotClrMode" Then
                        mainBarOpts.PlotClrMode = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid CollectionMode." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "CollectionMode" Then
                        mainBarOpts.CollectionMode = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid Interval." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Interval" Then
                        mainBarOpts.Interval = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    errorDetail = "Invalid SweepDir." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "SweepDir" Then
                        mainBarOpts.SweepDir = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                    '7/26/03
                    errorDetail = "Invalid GridLines." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "GridLines" Then
                        mainBarOpts.ShowGridLines = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid Inverter." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Inverter" Then
                        mainBarOpts.Invert = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid AbsVal." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "Abs" Then
                        mainBarOpts.AbsVal = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid ShowNumbers." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "ShowNumbers" Then
                        mainBarOpts.ShowNumbers = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    '9/6/03
                    errorDetail = "Invalid AutoScaleData." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "AutoScaleData" Then
                        mainBarOpts.AutoScaleData = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid AddSubtract." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "AddSubtract" Then
                        mainBarOpts.AddSubtract = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid AddSubtractVal." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "AddSubtractVal" Then
                        mainBarOpts.AddSubtractVal = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid MultiplyDivide." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "MultiplyDivide" Then
                        mainBarOpts.MultiplyDivide = CBool(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    errorDetail = "Invalid MultiplyDivideVal." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "MultiplyDivideVal" Then
                        mainBarOpts.MultiplyDivideVal = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If
                    '9/13/03
                    errorDetail = "Invalid TxRxSpacing." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    If inputStr.Substring(0, separatorPosition) = "TxRxSpacing" Then
                        mainBarOpts.TxRxSpacing = CInt(inputStr.Substring(separatorPosition + 1))
                    Else
                        Throw New Exception(msgFileReadError)
                    End If


                    errorDetail = "Invalid Data." & vbCrLf
                    inputStr = LineInput(fileNumber)
                    separatorPosition = inputStr.IndexOf("=")
                    ' The "Data" line ends the header, and any value after its "=" is ignored. The
                    ' grid size comes from the Rows and Cols lines read earlier.
                    If inputStr.Substring(0, separatorPosition) = "Data" Then
                        col = mainBarOpts.Cols
                        fileRows = mainBarOpts.Rows
                    Else
                        Throw New Exception(msgFileReadError)
                    End If

                End If
                ' Both file formats must give 1 to MAX_COLS columns and 1 to MAX_ROWS rows.
                ' Otherwise nothing is loaded, and msgNumberOfRowsOrColsInvalid is reported.
                If ((col > 0 And col <= MAX_COLS) And (fileRows > 0 And fileRows <= MAX_ROWS)) Then
                    mCols = col
                    mRows = fileRows
                    ' A version 2 file's own sweep direction and collection mode plan the grid.
                    If fileReadType = 2 Then
                        mSweepDir = mainBarOpts.SweepDir
                        mCollectionMode = mainBarOpts.CollectionMode
                    End If
                    ' The grid is rebuilt from the new size, direction and collection mode before
                    ' any cell data is written into it.
                    Call SetupGrid()

                    'Read the data.
                    If fileReadType = 2 Then
                        errorDetail = msgReadingFileProps
                        '9/8/03
                        ' This follows the same order as the options dialog: SetCollectionMode
                        ' first, then 5V and the pulse flag for collection mode 4.
                        Call SetCollectionMode(mCollectionMode)
                        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                            Call TurnOn5V()
                            FrstTime_22PrbAuto_2SecOffPulse = True
                        End If
                        ' Saved display and hardware settings are applied in the same way as in
                        ' the options dialog, including the arrow image, checkbox states, capture
                        ' sound and depth range. They are not written to SavedSettings here.
                        PlotClrMode = mainBarOpts.PlotClrMode
                        mAutoScaleData = mainBarOpts.AutoScaleData
                        Call ScalingControls_HideShow(mAutoScaleData) 'v1.0
                        mInterval = mainBarOpts.Interval
                        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                            Me.picDirArrow.Image = Me.imglstDirArrows2.Images.Item(mSweepDir)
                        Else
                            Me.picDirArrow.Image = Me.imglstDirArrows.Images.Item(mSweepDir)
                        End If
                        mGain = mainBarOpts.Gain
                        mMode = mainBarOpts.Mode
                        If mMode = HW_MODE0_PROBES Then
                            chkAbs.Checked = False
                            chkInverter.Checked = False
                            '7/2/03
                            If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                                wavExaminerCapture = wavExaminerNext
                            Else
                                wavExaminerCapture = wavExaminerMove
                            End If
                        Else
                            chkAbs.Checked = True
                            chkInverter.Checked = True
                            '7/2/03
                            wavExaminerCapture = wavExaminerStep
                        End If

                        mTxRxSpacing = mainBarOpts.TxRxSpacing
                        '9/13/03
                        If mMode = HW_MODE0_PROBES Then
                            mMinDepthOfPenetration = 0.5 + (0.056 * (mTxRxSpacing - 1))
                            mMaxDepthOfPenetration = 3 + ((3) * (mTxRxSpacing - 1))
                        Else
                            mMinDepthOfPenetration = 0.3
                            mMaxDepthOfPenetration = 3
                        End If
                        mContourPlotVisible = mainBarOpts.ContourPlotVisible
                        ' The saved contour setting picks which view handler runs, so the form
                        ' shows the same view that was saved.
                        If mContourPlotVisible Then
                            'This sets up ContourPlot(), calls PaintGrid(), then UpdateContourPlot() 
                            Call mnu2DContour_Click(sender, e)
                        Else
                            'This calls PaintGrid()
                            Call mnu2DGrid_Click(sender, e)
                        End If


                    End If


                    ' Each grid row is one file line of mCols comma-separated integers. A line
                    ' with more fields than mCols has the extras dropped when the next line is
                    ' read.
                    errorDetail = msgInvalidRowOfData
                    Cursor.Current = Cursors.WaitCursor
                    For row = 0 To mRows - 1
                        inputStr = LineInput(fileNumber)
                        For col = 0 To mCols - 1
                            separatorPosition = inputStr.IndexOf(",")
                            If separatorPosition <> -1 Then
                                dataStr = inputStr.Substring(0, separatorPosition)
                            Else
                                dataStr = inputStr
                            End If
                            ' CType throws on an empty or non-numeric field, and the Catch then
                            ' reports msgInvalidRowOfData. For example, "5,-3,7" with mCols = 3
                            ' gives 5, then -3, then 7.
                            dataArrayVal = CType(dataStr, Integer)
                            ' The last field has no comma, so all that is left goes, and a row
                            ' with too few fields fails on the next, empty one.
                            inputStr = inputStr.Remove(0, If(separatorPosition = -1, inputStr.Length, separatorPosition + 1))
                            ' Each value is stored three ways: as working data, as an unscaled
                            ' copy and as its colour index.
                            gData(col, row) = dataArrayVal
                            gUnscaledData(col, row) = dataArrayVal
                            gDataAsColors(col, row) = ConvertDataToColor(dataArrayVal)
                        Next
                    Next
                    'Determine the Min and Max values in the file.
                    For row = 0 To mRows - 1
                        For col = 0 To mCols - 1
                            dataArrayVal = gData(col, row)
                            ' Cells holding -9999 are left out of the minimum and maximum.
                            If dataArrayVal <> -9999 Then
                                If dataArrayVal > mDataMaxValue Then mDataMaxValue = dataArrayVal
                                If dataArrayVal < mDataMinValue Then mDataMinValue = dataArrayVal
                            End If
                        Next
                    Next
                    lblMinData.Text = mDataMinValue.ToString()
                    lblMaxData.Text = mDataMaxValue.ToString()
                    ' The range is maximum minus minimum; for example, a minimum of -20 and a
                    ' maximum of 80 give 100. With manual scaling on, the scale values are
                    ' recomputed from the newly loaded data.
                    mDataRange = mDataMaxValue - mDataMinValue
                    If mAutoScaleData = False Then
                        Call FindInitialScaleValues()
                    End If

                    errorDetail = msgErrorPlotting
                    ' The grid is hidden while it is repainted and is shown again in the Finally,
                    ' even if painting throws.
                    Grid.Visible = False
                    Call PaintGrid()
                    If Pesgo1.Visible Then
                        Call SetupContourPlot()
                        Call UpdateContourPlot()
                    End If
                    ' Only the file name, without its folder, goes into the window title.
                    gFileName = System.IO.Path.GetFileName(OpenGraph.FileName)
                    Me.Text = gFileName & " - " & gNameAndVersion
                Else
                    errorDetail = msgNumberOfRowsOrColsInvalid
                    errorFound = True
                End If
            End If
        Catch ex As Exception
            ' Any failure ends up here, including a bad header, a bad number or a short file, and
            ' errorDetail still names the last step started.
            errorFound = True
        Finally
            'Close input file.

            FileClose(fileNumber)
            ' The Finally closes the file and restores the cursor and grid visibility on every
            ' path, including early exits from the Try.
            Cursor.Current = Cursors.Default
            Grid.Visible = True
        End Try
        If errorFound Then
            ' On any error the partly loaded grid is cleared, the detail is added to the message,
            ' and the title goes back to the default file name.
            Call mnuClearGrid_Click(sender, e)
            msg = msg & vbCrLf & errorDetail
            MsgBox(msg, MsgBoxStyle.Information, mAppTitle)
            gFileName = mDefaultFileName
            Me.Text = gFileName & " - " & gNameAndVersion
        End If
    End Sub

#End Region

End Class
