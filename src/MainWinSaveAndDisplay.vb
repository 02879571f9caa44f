' Saves the form's settings and grid readings to a text file and keeps the grid, the contour plot
' and the window title in step with user actions. Save and Save As collect a path through
' SelectSaveFileName and pass it to SaveToFile, which writes a header, one Key=value line per
' setting and then the grid values. Each setting change (sliders, toggle buttons, check boxes,
' correction box) updates its field, calls PaintGrid, and calls UpdateContourPlot only while
' Pesgo1 is visible. A fade-in timer runs form setup once and then raises opacity until the first
' grid paint. Cell editing and the 3D view pause the reading and examiner-check timers while their
' dialogs are open and restart only those that were running.
Imports Gigasoft.ProEssentials.Enums


Partial Public Class MainWin
	Inherits System.Windows.Forms.Form

    '**************************************************************************
    '*** SaveToFile ***********************************************************
    '**************************************************************************
    Private Sub SaveToFile(ByRef FileName As String)
        ' Writes the file through VB file number 1, so no other file may hold that number while
        ' this runs. The layout is a header line, the Key=value setting lines in a fixed order, a
        ' "Data=" marker, then one comma-separated line per grid row.
        Dim strData As String
        Dim col, row As Integer
        Dim strValue As String
        Dim msg As String

        ' The Finally block also runs after the Exit Sub in Catch, so the file is closed and the
        ' cursor restored whether or not writing succeeded.
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Initialize 
            FileOpen(1, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            ' Get Header
            strData = "Examiner Data File V2 " & Date.Now.ToString("ddMMyyyy HH:mm:ss")
            ' The header carries the format tag and a day-month-year timestamp of the save.
            PrintLine(1, strData)

            ' Get Mode
            strData = "Mode=" & mMode.ToString()
            PrintLine(1, strData)

            ' Get Gain
            strData = "Gain=" & mGain.ToString()
            PrintLine(1, strData)

            ' Get Contour Plot Visible
            strData = "ContourPlotVisible=" & mContourPlotVisible.ToString()
            PrintLine(1, strData)

            ' Get Rows
            strData = "Rows=" & mRows.ToString()
            PrintLine(1, strData)

            ' Get Cols
            strData = "Cols=" & mCols.ToString()
            PrintLine(1, strData)

            ' Get Correction
            strData = "Correction=" & mCorrection.ToString()
            PrintLine(1, strData)

            ' Get PlotClrMode
            strData = "PlotClrMode=" & PlotClrMode.ToString()
            ' PlotClrMode and the check boxes are saved from their current values, not from
            ' separate m-prefixed fields.
            PrintLine(1, strData)

            ' Get CollectionMode
            strData = "CollectionMode=" & mCollectionMode.ToString()
            PrintLine(1, strData)

            ' Get Interval
            strData = "Interval=" & mInterval.ToString()
            PrintLine(1, strData)

            ' Get SweepDir
            strData = "SweepDir=" & mSweepDir.ToString()
            PrintLine(1, strData)

            ' Get Grid Lines
            strData = "GridLines=" & chkShowGrid.Checked.ToString()
            PrintLine(1, strData)

            ' Get Inverter
            strData = "Inverter=" & chkInverter.Checked.ToString()
            PrintLine(1, strData)

            ' Get Abs
            strData = "Abs=" & chkAbs.Checked.ToString()
            PrintLine(1, strData)

            ' Get Show Numbers
            strData = "ShowNumbers=" & chkShowNumbers.Checked.ToString()
            PrintLine(1, strData)

            ' Get Auto Scale Data
            strData = "AutoScaleData=" & mAutoScaleData.ToString()
            PrintLine(1, strData)

            ' Get AddSubtract
            strData = "AddSubtract=" & mAddSubtract.ToString()
            PrintLine(1, strData)

            ' Get AddSubtractVal
            strData = "AddSubtractVal=" & mAddSubtractVal.ToString()
            PrintLine(1, strData)

            ' Get MultiplyDivide
            strData = "MultiplyDivide=" & mMultiplyDivide.ToString()
            PrintLine(1, strData)

            ' Get MultiplyDivideVal
            strData = "MultiplyDivideVal=" & mMultiplyDivideVal.ToString()
            PrintLine(1, strData)

            ' Get TxRx Spacing
            strData = "TxRxSpacing=" & mTxRxSpacing.ToString()
            PrintLine(1, strData)

            ' Get Data

            strData = "Data="
            ' Everything after this marker is grid data: exactly mRows lines, each holding mCols
            ' fields.
            PrintLine(1, strData)

            ' gData is indexed (column, row), so each output line walks the columns of one row;
            ' for example, a row with values 3 and -9999 becomes "3,-9999".
            For row = 0 To mRows - 1
                strData = ""
                For col = 0 To mCols - 1
                    strValue = gData(col, row).ToString.Trim()
                    ' A value whose text trims to nothing is written as a single space, so every
                    ' field between commas holds at least one character.
                    If strValue = "" Then strValue = " "

                    strData = strData & strValue
                    ' A comma goes after every field except the last, so a line with mCols fields
                    ' holds mCols - 1 commas.
                    If col <> (mCols - 1) Then strData = strData & ","

                Next col
                PrintLine(1, strData)
            Next row

        Catch ex As Exception
            ' Get Error
            Cursor.Current = Cursors.Default
            ' The message names only the file, not its folder.
            msg = msgErrorSaving & " " & System.IO.Path.GetFileName(FileName) & "."
            MsgBox(msg, MsgBoxStyle.Exclamation, mAppTitle)
            ' Nothing was saved, so the name and title stay as they were.
            Exit Sub
        Finally
            ' Close
            Cursor.Current = Cursors.Default
            FileClose(1)
        End Try

        ' Reached only after a successful write, because the Catch exits early. gFileName keeps
        ' the bare name, and mnuSave later rebuilds the full path from SaveGraph.InitialDirectory.
        gFileName = System.IO.Path.GetFileName(FileName)
        Me.Text = gFileName & " - " & gNameAndVersion

    End Sub

    '**************************************************************************
    '*** SelectSaveFileName ****************************************************
    '**************************************************************************
    Private Function SelectSaveFileName(ByRef FileName As String) As Boolean
        'returns true if the user selects a file to save (else false)

        'show file save dialog
        If SaveGraph.InitialDirectory = "" Then
            ' The dialog falls back to the application folder only until a folder has been chosen;
            ' later calls keep the last folder used.
            SaveGraph.InitialDirectory = Application.StartupPath
        End If
        SaveGraph.Title = "Save As..."
        SaveGraph.Filter = "Text files (*.txt)|*.txt"
        SaveGraph.FilterIndex = 1

        ' When the grid has never been saved (default name) or no name is given, a timestamped
        ' name is suggested instead, such as ExaminerData_ followed by the date and time.
        If FileName = mDefaultFileName Or FileName = "" Then
            SaveGraph.FileName = "ExaminerData_" & Date.Now.ToString("ddMMyyyy_HH-mm-ss")
        Else
            SaveGraph.FileName = FileName
        End If

        ' On cancel the ByRef name is blanked and False is returned, so callers must check the
        ' result before using FileName.
        If (SaveGraph.ShowDialog() = DialogResult.Cancel) Then
            FileName = ""
            Return False
        End If

        ' Both the Open and Save dialogs now start in the chosen folder. mnuSave relies on
        ' SaveGraph.InitialDirectory holding the folder of the current file.
        OpenGraph.InitialDirectory = System.IO.Path.GetDirectoryName(SaveGraph.FileName)
        SaveGraph.InitialDirectory = System.IO.Path.GetDirectoryName(SaveGraph.FileName)
        ' FileName comes back as the full path the dialog returned, not a bare name.
        FileName = SaveGraph.FileName
        Return True
    End Function


    '**************************************************************************
    '*** Save Menu ************************************************************
    '**************************************************************************

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Dim FileName As String
        Dim Msg As String

        ' With the default name, the user picks a new file and FileName becomes a full path.
        ' Path.Combine returns a rooted second argument unchanged, so the later Combine with the
        ' folder still yields that path. Otherwise FileName is the bare current name and Combine
        ' prefixes the remembered folder.
        FileName = gFileName
        If FileName = mDefaultFileName Then
            'pick a file
            If (SelectSaveFileName(FileName) = False) Then
                Exit Sub
            End If
        Else
            ' An already-named grid is overwritten only after the user confirms; Cancel leaves the
            ' file untouched.
            Msg = msgSaveChangesTo & FileName & "?"
            If (MsgBox(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, mAppTitle) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If
        End If

        ' gFileName is a bare name; its folder is the one the last Open or Save As recorded.
        SaveToFile(System.IO.Path.Combine(SaveGraph.InitialDirectory, FileName))


    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Dim FileName As String

        ' Starting from gFileName lets the dialog suggest the current name, or a timestamped one
        ' while the default name is still in place.
        FileName = gFileName
        If (SelectSaveFileName(FileName) = True) Then
            SaveToFile(FileName)
        End If

    End Sub


    '**************************************************************************
    '*** Grid_ClickEvent ******************************************************
    '**************************************************************************
    Private Sub Grid_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid.ClickEvent
        ' The clicked cell is stored so that Grid_DblClick edits this same cell.
        mCurrentRow = Grid.Row
        mCurrentCol = Grid.Col

        ' mSweepArray uses the same (column, row) indexing as gData and maps each cell to its
        ' sweep and point numbers for the status bar.
        statusLocation.Text = MsgSweep & " " & mSweepArray(mCurrentCol, mCurrentRow).Sweep.ToString & _
                ", " & MsgPoint & " " & mSweepArray(mCurrentCol, mCurrentRow).Point.ToString

    End Sub

    '**************************************************************************
    '*** tmrFadeIn_Tick *******************************************************
    '**************************************************************************
    Private Sub tmrFadeIn_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFadeIn.Tick
        ' The three If blocks are checked in order within one tick, so a state change takes effect
        ' immediately. On tick 1 the setup runs, State becomes 1 and the State 1 block raises
        ' Counter to 1. On tick 2 Counter reaches 2, State becomes 2, and the first opacity step
        ' runs in that same tick.
        If (State = 0) Then
            Counter = Counter + 1
            If (Counter = 1) Then
                ' Setup      Setting up Form Controls 
                SetupForm()

                ' Setup      Setting up Microsoft Grid control 
                SetupGrid()

                ' Setup      Setting up Contour Plot control 
                If mContourPlotVisible Then
                    ' The contour plot is set up and shown only when the saved setting asks for
                    ' it. Other handlers test Pesgo1.Visible to decide whether to refresh it.
                    SetupContourPlot()
                    Pesgo1.Visible = True
                End If

                ' Next State
                Counter = 0
                State = 1
            End If
        End If

        If (State = 1) Then
            Counter = Counter + 1
            If (Counter = 2) Then
                Counter = 0
                State = 2
            End If
        End If

        ' Opacity rises by 0.08 per tick; starting from 0 it takes 13 ticks to reach 1 (12 steps
        ' reach 0.96, the 13th reaches 1.04).
        If (State = 2) Then
            ' Fade in form
            Me.Opacity = Me.Opacity + 0.08
            If (Me.Opacity >= 1) Then
                ' State 3 matches none of the blocks, so any later tick does nothing.
                State = 3
                ' Turn off fadein timer
                tmrFadeIn.Stop()
                ' Execute and turn on Repaint Grid Control in Paint event
                mOkToPaintGrid = True
                ' Grid painting is enabled only after the form is fully visible, and the 5V
                ' turn-on happens only in the 22PRBAUTO collection mode.
                PlayWav(wavExaminerWelcome)
                PaintGrid()
                ' Turn On 5V
                If mCollectionMode = COLLECT_MODE_22PRBAUTO Then TurnOn5V()
            End If
        End If
        ' DoEvents lets pending paint messages run so each opacity step shows on screen.
        Application.DoEvents()
    End Sub

    '**************************************************************************
    '*** btn3D_Click **********************************************************
    '**************************************************************************
    Private Sub btn3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3D.Click
        ' The toolbar button and the menu item share one code path.
        mnu3D_Click(sender, e)
    End Sub

    '**************************************************************************
    '*** chkShowGrid **********************************************************
    '**************************************************************************
    Private Sub chkShowGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowGrid.CheckedChanged
        ' The grid lines turn light gray when shown and black otherwise. The plot's grid is
        ' changed only while it is visible, and ResetImage comes before Invalidate so the redraw
        ' uses the new line setting.
        If (chkShowGrid.Checked = True) Then
            Grid.GridColor = Color.LightGray  ' Black is too harsh
            If Pesgo1.Visible = True Then
                Pesgo1.PeColor.GraphForeground = Color.LightGray
                Pesgo1.PeGrid.LineControl = GridLineControl.Both
                Pesgo1.PeFunction.ResetImage(0, 0)  ' Force ProEssentials to recalculate grid
                Pesgo1.Invalidate()
            End If
        Else
            Grid.GridColor = Color.Black
            If Pesgo1.Visible = True Then
                Pesgo1.PeGrid.LineControl = GridLineControl.None
                Pesgo1.PeFunction.ResetImage(0, 0)  ' Force ProEssentials to recalculate grid
                Pesgo1.Invalidate()
            End If
        End If
    End Sub

    '**************************************************************************
    '*** btnMultiplyGrid ******************************************************
    '**************************************************************************
    Private Sub btnMultiplyGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiplyGrid.Click
        ' The button text and the flag change together: text "X" goes with mMultiplyDivide True
        ' and "/" with False, so each click flips both.
        If btnMultiplyGrid.Text = "X" Then
            btnMultiplyGrid.Text = "/"
            mMultiplyDivide = False
        Else
            btnMultiplyGrid.Text = "X"
            mMultiplyDivide = True
        End If
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub

    Private Sub btnAddGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGrid.Click
        ' Same pairing as the multiply button: "+" goes with mAddSubtract True and "-" with False.
        If btnAddGrid.Text = "-" Then
            btnAddGrid.Text = "+"
            mAddSubtract = True
        Else
            btnAddGrid.Text = "-"
            mAddSubtract = False
        End If
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub

    Private Sub Slider4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider4.ValueChanged
        ' The slider value is echoed to its text box, stored for PaintGrid to use, and then both
        ' views redraw.
        txtMultiply.Text = Slider4.Value.ToString
        mMultiplyDivideVal = Slider4.Value
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub

    Private Sub Slider1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider1.ValueChanged
        ' Same flow as Slider4, for the add/subtract amount.
        txtAdd.Text = Slider1.Value.ToString
        mAddSubtractVal = Slider1.Value
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub

    Private Sub chkShowNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowNumbers.CheckedChanged
        ' No field changes here; PaintGrid reads chkShowNumbers.Checked directly when it redraws.
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub

    Private Sub chkInverter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInverter.CheckedChanged
        ' PaintGrid reads chkInverter.Checked directly; mnu3D reads the same box to set
        ' InvertColors.
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub


    '**************************************************************************
    '*** Grid_DblClick ********************************************************
    '**************************************************************************
    Private Sub Grid_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid.DblClick
        Dim cp As New CellProps

        ' Cell editing is ignored while a replay command is active, that is, whenever
        ' gReplayCommand is not REPLAY_CLOSED.
        If gReplayCommand <> REPLAY_CLOSED Then Exit Sub

        ' These flags record which timers were running, so that only those are restarted after the
        ' dialog closes.
        Dim ReadingWasRunning As Boolean = False
        Dim CheckForExaminerWasRunning As Boolean = False

        Dim minDepth, maxDepth As Double

        ' AutoReadStop runs before the reading timer is disabled, so the cell is not changed by a
        ' new reading while the dialog is open.
        If tmrReading.Enabled Then
            AutoReadStop()
            ReadingWasRunning = True
            tmrReading.Enabled = False
        End If

        If tmrCheckForExaminer.Enabled Then
            CheckForExaminerWasRunning = True
            tmrCheckForExaminer.Enabled = False
        End If

        ' The dialog starts with the current depth range; magnet mode replaces it below with a
        ' fixed 0.3 to 3 range.
        maxDepth = mMaxDepthOfPenetration
        minDepth = mMinDepthOfPenetration

        cp.MinDepth = minDepth
        cp.MaxDepth = maxDepth


        ' -9999 marks a cell with no reading and is passed to the dialog unchanged as the target
        ' depth.
        If gData(mCurrentCol, mCurrentRow) = -9999 Then
            cp.TargetDepth = -9999
        Else
            Dim targetDepth As Double
            targetDepth = gData(mCurrentCol, mCurrentRow)
            ' Only the size of the reading counts, so -445 and 445 give the same depth.
            If targetDepth < 0 Then targetDepth = targetDepth * (-1)
            ' In magnet mode the reading is scaled over 890 and mirrored within the range, so
            ' larger readings give shallower depths. For example, with min 0.5, max 3.5 and
            ' reading 89: 3 * 89 / 890 = 0.3, plus 0.5 gives 0.8, and 3.5 - 0.8 + 0.5 gives 3.2.
            If mMode = HW_MODE1_MAGNET Then
                ' Open 
                targetDepth = (maxDepth - minDepth) * targetDepth / 890
                targetDepth = targetDepth + minDepth
                targetDepth = maxDepth - targetDepth + minDepth

                ' The magnet-mode depth never goes below 0.3, which matches the MinDepth the
                ' dialog receives here.
                If targetDepth < 0.3 Then targetDepth = 0.3

                cp.TargetDepth = targetDepth
                cp.MinDepth = 0.3
                cp.MaxDepth = 3
            Else
                ' Pulse
                targetDepth = (maxDepth - minDepth) * targetDepth / 1024
                ' Pulse mode uses the same mirrored mapping over 1024 with no clamp. For example,
                ' with min 0 and max 4, reading 256 gives 1, mirrored to 3.
                targetDepth = targetDepth + minDepth
                targetDepth = maxDepth - targetDepth + minDepth
                cp.TargetDepth = targetDepth

            End If
        End If

        cp.HardwareMode = mMode
        cp.CollectionMode = mCollectionMode
        cp.SweepDir = mSweepDir
        cp.Sweep = mSweepArray(mCurrentCol, mCurrentRow).Sweep
        cp.Point = mSweepArray(mCurrentCol, mCurrentRow).Point
        cp.SoilData = gData(mCurrentCol, mCurrentRow)
        cp.SoilDataScaled = gDataAsColors(mCurrentCol, mCurrentRow)
        ' The grid is updated only if the user confirms and the value actually changed. The new
        ' value goes through mCurrentReading and CaptureAndShift(False), as a reading would.
        If cp.ShowDialog() = DialogResult.OK Then
            If cp.SoilData <> gData(mCurrentCol, mCurrentRow) Then
                mCurrentReading = cp.SoilData
                CaptureAndShift(False)
            End If
        End If

        ' The dialog was shown modally, so it is disposed here after its values have been read.
        cp.Dispose()
        cp = Nothing

        If ReadingWasRunning Then
            tmrReading.Enabled = True
        End If
        If CheckForExaminerWasRunning Then
            tmrCheckForExaminer.Enabled = True
        End If

        ' Focus goes back to the grid so the keyboard keeps working on it after the dialog closes.
        Grid.Focus()

    End Sub

    '**************************************************************************
    '*** ClearGridMenu ********************************************************
    '**************************************************************************
    Private Sub mnuClearGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearGrid.Click
        ' Setup      Setting up Microsoft Grid control 
        SetupGrid()
        ' The grid is rebuilt and repainted, then the contour plot is rebuilt even while hidden.
        ' It is refreshed only while visible.
        PaintGrid()
        SetupContourPlot()
        If Pesgo1.Visible Then UpdateContourPlot()

        ' In 22PRBAUTO mode clearing also turns 5V back on and sets
        ' FrstTime_22PrbAuto_2SecOffPulse for the next collection.
        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
            TurnOn5V()
            FrstTime_22PrbAuto_2SecOffPulse = True
        End If

        ' The default name marks the grid as unsaved, so the next Save opens the file dialog
        ' instead of asking to overwrite.
        gFileName = mDefaultFileName
        Me.Text = gFileName & " - " & gNameAndVersion
    End Sub

    '**************************************************************************
    '*** 3D Menu **************************************************************
    '**************************************************************************
    Private Sub mnu3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu3D.Click
        Dim i, n As Integer
        Dim l, m As Integer
        Dim MinRow, MaxRow, MinCol, MaxCol As Integer
        Dim contourForm As New Three3D()
        Dim ReadingWasRunning As Boolean = False
        Dim CheckForExaminerWasRunning As Boolean = False

        Dim LowestMaxRow, HighestMaxRow As Integer
        Dim LowestMaxCol, HighestMaxCol As Integer
        Dim AllZeros As Boolean

        ' The same pause-and-restore timer pattern as in Grid_DblClick, held for the whole time
        ' the 3D dialog is open.
        If tmrReading.Enabled Then
            AutoReadStop()
            ReadingWasRunning = True
            tmrReading.Enabled = False
        End If

        If tmrCheckForExaminer.Enabled Then
            CheckForExaminerWasRunning = True
            tmrCheckForExaminer.Enabled = False
        End If

        ' The 3D window opens over the grid and takes its size.
        contourForm.Location = PointToScreen(Grid.Location)
        contourForm.Size = New System.Drawing.Size(Grid.Width, Grid.Height)
        contourForm.AutoScaleColors = mAutoScaleData

        LowestMaxCol = 0
        HighestMaxCol = mCols
        LowestMaxRow = 0
        HighestMaxRow = mRows
        ' i and l are the row and column spans of the grid selection, counting both ends; a single
        ' cell gives 1 and 1.
        i = Math.Abs(Grid.Row - Grid.RowSel) + 1
        l = Math.Abs(Grid.Col - Grid.ColSel) + 1

        ' A selection narrows the search only when it spans more than one row and more than one
        ' column. For example, rows 2 to 5 in a single column give l = 1, so the whole grid is
        ' searched.
        If ((l > 1) And (i > 1)) Then
            If Grid.ColSel > Grid.Col Then
                LowestMaxCol = Grid.Col
                HighestMaxCol = Grid.ColSel
            Else
                LowestMaxCol = Grid.ColSel
                HighestMaxCol = Grid.Col
            End If
            If Grid.RowSel > Grid.Row Then
                LowestMaxRow = Grid.Row
                HighestMaxRow = Grid.RowSel
            Else
                LowestMaxRow = Grid.RowSel
                HighestMaxRow = Grid.Row
            End If
        End If
        ' The minimums start at the high bound and the maximums at the low bound, so the first
        ' cell with data sets all four.
        MinRow = HighestMaxRow
        MaxRow = LowestMaxRow
        MinCol = HighestMaxCol
        MaxCol = LowestMaxCol


        '****************************************************************
        AllZeros = True
        ' This finds the bounding box of cells in gUnscaledData that are neither -9999 nor 0. If
        ' no such cell exists, AllZeros stays True.
        For n = LowestMaxRow To HighestMaxRow
            For m = LowestMaxCol To HighestMaxCol
                If (gUnscaledData(m, n) <> -9999 And gUnscaledData(m, n) <> 0) Then
                    AllZeros = False
                    If (MaxRow < n) Then MaxRow = n
                    If (MinRow > n) Then MinRow = n
                    If (MinCol > m) Then MinCol = m
                    If (MaxCol < m) Then MaxCol = m
                End If
            Next m
        Next n
        '****************************************************************

        If AllZeros Then
            ' With no data in the range the dialog is never shown, but the timers are still
            ' restored below.
            MsgBox(MsgNoData, MsgBoxStyle.Exclamation, mAppTitle)
            contourForm.Dispose()
        Else
            contourForm.AutoRange = True
            ' The full range and the initial view both start at the data's bounding box.
            contourForm.mincol = MinCol
            contourForm.maxcol = MaxCol
            contourForm.minrow = MinRow
            contourForm.maxrow = MaxRow
            contourForm.ViewMinCol = MinCol
            contourForm.ViewMaxCol = MaxCol
            contourForm.ViewMinRow = MinRow
            contourForm.ViewMaxRow = MaxRow

            ' Plot colour modes 0, 1 and 2 pass through unchanged; any other value falls back to
            ' scale 1.
            Select Case PlotClrMode
                Case 0
                    contourForm.ColorScale = 0
                Case 1
                    contourForm.ColorScale = 1
                Case 2
                    contourForm.ColorScale = 2
                Case Else
                    contourForm.ColorScale = 1
            End Select

            ' The 3D plot follows the same invert setting as the grid.
            If chkInverter.Checked Then
                contourForm.InvertColors = True
            Else
                contourForm.InvertColors = False
            End If

            contourForm.CollectionMode = mCollectionMode
            contourForm.SweepDir = mSweepDir

            contourForm.RefreshPlot()
            contourForm.Text = gFileName & " - Examiner 3D Plot"
            contourForm.ShowDialog()
            contourForm.Dispose()
            contourForm = Nothing
        End If

        If ReadingWasRunning Then
            tmrReading.Enabled = True
        End If
        If CheckForExaminerWasRunning Then
            tmrCheckForExaminer.Enabled = True
        End If
    End Sub

    Private Sub txtCorrection_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCorrection.Validating
        Dim Msg As String
        Dim cor As Integer

        Msg = msgInvalidCorrection & vbCrLf
        Msg = Msg & msgEnterIntVal
        Try
            ' CInt accepts numeric text and rounds fractions to the nearest integer, with halves
            ' going to the even one; for example "3.7" gives 4 and "2.5" gives 2. Text that is not
            ' a number throws.
            cor = CInt(txtCorrection.Text)
        Catch ex As Exception
            ' On bad input the box is reset to the last accepted correction and focus returns to
            ' it. mCorrection and the views stay unchanged.
            MsgBox(Msg, MsgBoxStyle.Exclamation, mAppTitle)
            txtCorrection.Text = mCorrection.ToString
            txtCorrection.Focus()
            Exit Sub
        End Try

        ' Only a value that parses is stored and drawn.
        mCorrection = cor
        PaintGrid()
        If Pesgo1.Visible Then UpdateContourPlot()
    End Sub


    Private Sub txtCorrection_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCorrection.KeyDown
        ' Pressing Enter moves focus to the grid, which fires Validating and applies the typed
        ' correction.
        If e.KeyCode = Keys.Enter Then Grid.Focus()
    End Sub
End Class
