Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

#Region " REPLAY measurements Handler "
    Private Sub mnuReplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplay.Click
        ' Replay measurements file, the data is heard as sounds

        ' Vars
        Dim indx As Integer
        ' Starts False and is never cleared in this handler. Any defined reading sets it during a
        ' scan, because every value is either above -1024 or below 1024. Once one defined cell has
        ' been scanned, the full repaint path runs for every later cell and for the final repaint.
        Dim RescalePlot As Boolean
        Dim tmpDataArray(,) As Integer      ' Hold real data
        Dim tmpUnscaledArray(,) As Integer  ' Hold unscaled data
        Dim tmpMax, tmpMin As Integer
        ' Both arrays are reallocated from mCols and mRows at the start of every pass, before
        ' anything reads them, so these sizes never reach the replay.
        ReDim tmpDataArray(100, 100)
        ReDim tmpUnscaledArray(100, 100)


        Dim gridCol, gridRow As Integer
        Dim tmpReading As Integer
        Dim saveReadingTimer, saveCheckTimer As Boolean
        Dim tmpStr As String
        Dim evenCols, isOddCol, isOddRow As Boolean
        Dim evenRows As Boolean

        ' Setup replay window
        Dim objReplay As New Replay

        ' -----------------------------------------------------------
        ' Make sure we have complete data in the grid
        ' -----------------------------------------------------------
        Dim undefinedDataInGrid As Boolean = False
        ' -9999 marks an undefined cell. Exit For leaves only the inner loop, so the flag is
        ' tested again to leave the outer one. Only gData is checked here, not gUnscaledData.
        For gridRow = 0 To mRows - 1
            For gridCol = 0 To mCols - 1
                If gData(gridCol, gridRow) = -9999 Then
                    undefinedDataInGrid = True
                    Exit For
                End If
            Next
            If undefinedDataInGrid = True Then
                Exit For
            End If
        Next

        ' If there is missing data, alert client and return
        If undefinedDataInGrid = True Then
            tmpStr = msgUndefinedDataInGrid + ControlChars.CrLf
            tmpStr = tmpStr + msgNoReplayUndefinedData

            MsgBox(tmpStr, MsgBoxStyle.Exclamation, mAppTitle)
            Return
        End If
        ' --------------- END MISSING DATA CHECK ---------------

        ' Stop the timers while replaying, remember which were running
        saveReadingTimer = False
        ' Only timers that were running are recorded, so the restore at the end restarts exactly
        ' those and leaves stopped ones stopped.
        If tmrReading.Enabled = True Then
            saveReadingTimer = True
            tmrReading.Enabled = False
        End If
        saveCheckTimer = False
        If tmrCheckForExaminer.Enabled = True Then
            saveCheckTimer = True
            tmrCheckForExaminer.Enabled = False
        End If

        ' Turn replay on
        mnuFile.Enabled = False
        mnuTools.Enabled = False
        mnuView.Enabled = False
        mnuHelp.Enabled = False
        btnTrigger.Enabled = False
        ' With REPLAY_REWIND, the first pass skips the wait on REPLAY_STOP, takes the backup and
        ' clears the grid, then switches to REPLAY_STOP and waits for REPLAY_PLAY or REPLAY_CLOSED.
        gReplayCommand = REPLAY_REWIND

        ' Load replay window
        objReplay.Show()

        ' Play until we are told to quit
        Do Until gReplayCommand = REPLAY_CLOSED

            ' Wait for another command (Rewind, Play, Stop)
            objReplay.btnPlay.Enabled = True
            objReplay.btnPause.Enabled = False
            objReplay.btnRewind.Enabled = False
            objReplay.btnStop.Enabled = False

            ' Reached with REPLAY_STOP after a sweep ended while playing. It holds the loop until
            ' another command arrives.
            Do While gReplayCommand = REPLAY_STOP
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' Backup current grid data
            ReDim tmpUnscaledArray(mCols, mRows)
            ReDim tmpDataArray(mCols, mRows)
            For gridRow = 0 To mRows - 1
                For gridCol = 0 To mCols - 1
                    tmpDataArray(gridCol, gridRow) = gData(gridCol, gridRow)
                    tmpUnscaledArray(gridCol, gridRow) = gUnscaledData(gridCol, gridRow)
                Next
            Next

            ' Repaint the display background and reset the grid
            mnuClearGrid_Click(sender, e)
            ' Must be False before the sweep loop, or a True left from the last sweep would skip
            ' the loop entirely.
            mLastCellCaptured = False

            If gReplayCommand = REPLAY_REWIND Then
                gReplayCommand = REPLAY_STOP
            End If

            ' Loop until we are told to play or to quit
            Do While gReplayCommand <> REPLAY_PLAY And gReplayCommand <> REPLAY_CLOSED
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' If we are quitting, then exit the play loop
            If gReplayCommand = REPLAY_CLOSED Then
                Exit Do
            End If

            ' Ends when mLastCellCaptured is True, which only collection mode 4 sets, or through
            ' Exit Do when the command changes.
            Do Until mLastCellCaptured

                Select Case gReplayCommand
                    Case REPLAY_PLAY    ' PLAY button pressed
                        objReplay.btnPlay.Enabled = False
                        objReplay.btnPause.Enabled = True
                        objReplay.btnRewind.Enabled = True
                        objReplay.btnStop.Enabled = True

                    Case REPLAY_PAUSE   ' PAUSE button pressed
                        objReplay.btnPlay.Enabled = True
                        objReplay.btnPause.Enabled = False
                        objReplay.btnRewind.Enabled = True
                        objReplay.btnStop.Enabled = True

                        Do While gReplayCommand = REPLAY_PAUSE
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' A rewind or stop abandons this sweep: the data is restored below and the
                        ' outer loop starts a fresh pass. Any other value (play or close) goes to the
                        ' Else branch and shows one more cell. A close then ends the sweep at Case
                        ' Else on the next turn.
                        If gReplayCommand = REPLAY_REWIND Or gReplayCommand = REPLAY_STOP Then
                            objReplay.btnRewind.Enabled = False
                            objReplay.btnStop.Enabled = False
                            Exit Do
                        Else
                            objReplay.btnPlay.Enabled = False
                            objReplay.btnPause.Enabled = True
                        End If

                    ' Rewind, stop and close end the sweep here, before the current cell is shown.
                    Case Else   ' Any other button was pressed, stop replaying this sweep
                        objReplay.btnPlay.Enabled = True
                        objReplay.btnPause.Enabled = False
                        objReplay.btnRewind.Enabled = False
                        objReplay.btnStop.Enabled = False
                        Exit Do
                End Select

                ' Capture the actual value from the grid
                indx = tmpDataArray(mCurrentCol, mCurrentRow)

                ' Capture the actual value from the grid for the readings screen
                mCurrentReading = tmpUnscaledArray(mCurrentCol, mCurrentRow)

                ' Restore to current grid value
                gData(mCurrentCol, mCurrentRow) = indx
                gUnscaledData(mCurrentCol, mCurrentRow) = mCurrentReading

                ' Str puts a leading space before non-negative numbers.
                Me.lblReading.Text = Str(mCurrentReading)

                ' Get scaled value of the reading
                indx = ConvertDataToColor(mCurrentReading)
                ' The label shows the raw result, so an undefined value appears as -1. Only the
                ' colour lookup switches to index 37 of PlotClrArray.
                Me.lblReadingScaled.Text = Str(indx)
                If indx = -1 Then     ' then an UNDEFINED value
                    indx = 37
                End If
                Me.lblReadingScaled.BackColor = _
                    System.Drawing.Color.FromArgb(PlotClrArray(PlotClrMode, indx))

                ' Find the largest and smallest reading in the grid
                tmpMin = 1024
                tmpMax = -1024
                For gridRow = 0 To mRows - 1
                    For gridCol = 0 To mCols - 1
                        ' Get the current data from the grid
                        tmpReading = gUnscaledData(gridCol, gridRow)
                        ' Check for Undefined data
                        If tmpReading <> -9999 Then
                            ' Dont scale undefined data
                            If tmpReading > tmpMax Then
                                tmpMax = tmpReading
                                RescalePlot = True
                            End If
                            If tmpReading < tmpMin Then
                                tmpMin = tmpReading
                                RescalePlot = True
                            End If
                        End If ' END undefined data check
                    Next
                Next

                mDataMaxValue = tmpMax
                mDataMinValue = tmpMin
                mDataRange = mDataMaxValue - mDataMinValue

                ' If max-min happen to be on current reading, then rescale everything
                If RescalePlot = True Then
                    ' Update the main grid
                    PaintGrid()

                    ' If the contour plot is being viewed, then update that
                    If Me.Pesgo1.Visible = True Then
                        UpdateContourPlot()
                    End If

                    Me.lblMinData.Text = mDataMinValue.ToString
                    Me.lblMaxData.Text = mDataMaxValue.ToString
                Else    ' Only update the current cell
                    ' Convert the data to a color
                    gDataAsColors(mCurrentCol, mCurrentRow) = ConvertDataToColor(mCurrentReading)
                    PaintSquare(gDataAsColors(mCurrentCol, mCurrentRow))
                    ' If the contour plot is being viewed, then update that
                    If Me.Pesgo1.Visible = True Then
                        UpdateContourPlot()
                    End If
                End If

                ' Mode 4 replays in short straight sweeps. Each step moves one cell, and the sweep
                ' ends once mAutoCount reaches 10 or the position passes the grid edge.
                If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
                    mLastCellCaptured = False
                    ' Move to the next cell
                    Select Case mSweepDir
                        Case _22PRBAUTO_SWEEPDIR_RIGHT
                            Me.mAutoCount = Me.mAutoCount + 1
                            Me.mCurrentCol = Me.mCurrentCol + 1
                            ' Passing the edge wraps to column 0 of the next row and clears
                            ' mLastCellCaptured, so the sweep carries on, but the end-of-sweep
                            ' sound still plays. Example: mCols = 4, column 3 becomes 4, so the
                            ' next cell is column 0 of the next row. On the last row the next
                            ' start point is set and the sweep stays ended. The count test is for
                            ' equality with 10.
                            If Me.mAutoCount = 10 Or Me.mCurrentCol >= mCols Then
                                mLastCellCaptured = True
                                If Me.mCurrentCol >= mCols Then
                                    Me.mCurrentCol = 0
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        mLastCellCaptured = False
                                    Else
                                        SetSweepStartPointAndPattern()
                                    End If
                                End If
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)
                            Else
                                ' Do a reading alert
                                PlayWav(wavExaminerCapture)
                            End If

                        ' Same rule down a column: passing mRows - 1 wraps to row 0 of the next
                        ' column.
                        Case _22PRBAUTO_SWEEPDIR_DOWN
                            Me.mAutoCount = Me.mAutoCount + 1
                            Me.mCurrentRow = Me.mCurrentRow + 1
                            If Me.mAutoCount = 10 Or Me.mCurrentRow >= mRows Then
                                mLastCellCaptured = True
                                If Me.mCurrentRow >= mRows Then
                                    Me.mCurrentRow = 0
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        mLastCellCaptured = False
                                    Else
                                        SetSweepStartPointAndPattern()
                                    End If
                                End If
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)
                            Else
                                ' Do a reading alert
                                PlayWav(wavExaminerCapture)
                            End If

                        ' Same rule toward lower columns: passing column 0 wraps to mCols - 1 on
                        ' the next row.
                        Case _22PRBAUTO_SWEEPDIR_LEFT
                            Me.mAutoCount = Me.mAutoCount + 1
                            Me.mCurrentCol = Me.mCurrentCol - 1
                            If Me.mAutoCount = 10 Or Me.mCurrentCol < 0 Then
                                mLastCellCaptured = True
                                If Me.mCurrentCol < 0 Then
                                    Me.mCurrentCol = mCols - 1
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        mLastCellCaptured = False
                                    Else
                                        SetSweepStartPointAndPattern()
                                    End If
                                End If
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)
                            Else
                                ' Do a reading alert
                                PlayWav(wavExaminerCapture)
                            End If

                        ' Same rule toward lower rows: passing row 0 wraps to mRows - 1 in the
                        ' next column.
                        Case _22PRBAUTO_SWEEPDIR_UP
                            Me.mAutoCount = Me.mAutoCount + 1
                            Me.mCurrentRow = Me.mCurrentRow - 1
                            If Me.mAutoCount = 10 Or Me.mCurrentRow < 0 Then
                                mLastCellCaptured = True
                                If Me.mCurrentRow < 0 Then
                                    Me.mCurrentRow = mRows - 1
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        mLastCellCaptured = False
                                    Else
                                        SetSweepStartPointAndPattern()
                                    End If
                                End If
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)
                            Else
                                ' Do a reading alert
                                PlayWav(wavExaminerCapture)
                            End If

                    End Select
                Else    ' We have to operate in Manual or Gateway mode 
                    ' TRUE if we are on an ODD column
                    If Me.mCurrentCol Mod 2 = 0 Then
                        isOddCol = False
                    Else
                        isOddCol = True
                    End If

                    ' TRUE if we are on an ODD row
                    If Me.mCurrentRow Mod 2 = 0 Then
                        isOddRow = False
                    Else
                        isOddRow = True
                    End If

                    ' TRUE if the grid has an EVEN number of rows
                    If mRows Mod 2 = 0 Then
                        ' Cases 2 and 7 use this parity so that row mRows - 1 always runs the same
                        ' way: toward lower columns in case 2, toward higher columns in case 7.
                        evenRows = True
                    Else
                        evenRows = False
                    End If

                    ' TRUE if the grid has an EVEN number of columns
                    If mCols Mod 2 = 0 Then
                        ' Cases 1 and 4 use this parity so that column mCols - 1 always runs the
                        ' same way: row index rising in case 1, falling in case 4.
                        evenCols = True
                    Else
                        evenCols = False
                    End If

                    ' In these modes mAutoCount is counted but never tested, and every case sets
                    ' mLastCellCaptured to False. So the sweep ends only when the command changes.
                    ' Each step moves one cell along the current line. At the line's end only the
                    ' other coordinate changes, so the path snakes back, and the turn sound plays
                    ' instead of the capture sound.
                    mAutoCount = mAutoCount + 1
                    Select Case Me.mSweepDir
                        ' Rows in rising order: even rows move toward higher columns, odd rows
                        ' toward lower. Example with 3 columns, starting at row 0 column 0:
                        ' columns 0, 1, 2, then row 1 at columns 2, 1, 0, then row 2 at column 0.
                        ' Done once the row passes mRows - 1.
                        Case SWEEP_LFT_RT_TP_BTM
                            ' Watch sweep pattern
                            If isOddRow = True Then
                                If Me.mCurrentCol > 0 Then
                                    Me.mCurrentCol = Me.mCurrentCol - 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            Else
                                If Me.mCurrentCol < mCols - 1 Then
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            End If

                            mLastCellCaptured = False
                            If Me.mCurrentRow > mRows - 1 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Columns in falling order, with the row index rising in column mCols - 1
                        ' and alternating per column. Done once the column drops below 0.
                        Case SWEEP_TP_BTM_RT_LFT
                            If evenCols = True Then
                                If isOddCol = True Then
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentRow > 0 Then
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            Else
                                If isOddCol = True Then
                                    If Me.mCurrentRow > 0 Then
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            End If
                            mLastCellCaptured = False
                            If Me.mCurrentCol < 0 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Rows in falling order, with row mRows - 1 running toward lower columns
                        ' and the direction alternating per row. Done once the row drops below 0.
                        Case SWEEP_RT_LFT_BTM_TP
                            ' Watch sweep pattern
                            If evenRows = True Then
                                If isOddRow = True Then
                                    If Me.mCurrentCol > 0 Then
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            Else
                                If isOddRow = True Then
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentCol > 0 Then
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            End If

                            mLastCellCaptured = False
                            If Me.mCurrentRow < 0 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Columns in rising order: odd columns with the row index rising, even
                        ' columns with it falling, so column 0 runs toward row 0. Done once the
                        ' column passes mCols - 1.
                        Case SWEEP_BTM_TP_LFT_RT
                            If isOddCol = True Then
                                If Me.mCurrentRow < mRows - 1 Then
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            Else
                                If Me.mCurrentRow > 0 Then
                                    Me.mCurrentRow = Me.mCurrentRow - 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            End If

                            mLastCellCaptured = False
                            If Me.mCurrentCol > mCols - 1 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Columns in falling order, with column mCols - 1 running toward row 0.
                        ' Done once the column drops below 0.
                        Case SWEEP_BTM_TP_RT_LFT
                            ' Watch sweep pattern
                            If evenCols = True Then
                                If isOddCol = True Then
                                    If Me.mCurrentRow > 0 Then
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            Else
                                If isOddCol = True Then
                                    If Me.mCurrentRow < mRows - 1 Then
                                        Me.mCurrentRow = Me.mCurrentRow + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentRow > 0 Then
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            End If
                            mLastCellCaptured = False
                            If Me.mCurrentCol < 0 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Rows in rising order: odd rows toward higher columns, even rows toward
                        ' lower, so row 0 runs toward column 0. Done once the row passes mRows -
                        ' 1.
                        Case SWEEP_RT_LFT_TP_BTM
                            If isOddRow = True Then
                                If Me.mCurrentCol < mCols - 1 Then
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            Else
                                If Me.mCurrentCol > 0 Then
                                    Me.mCurrentCol = Me.mCurrentCol - 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            End If

                            mLastCellCaptured = False
                            If Me.mCurrentRow > mRows - 1 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Columns in rising order: odd columns toward row 0, even columns away
                        ' from it, so column 0 runs with the row index rising. Done once the
                        ' column passes mCols - 1.
                        Case SWEEP_TP_BTM_LFT_RT
                            If isOddCol = True Then
                                If Me.mCurrentRow > 0 Then
                                    Me.mCurrentRow = Me.mCurrentRow - 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            Else
                                If Me.mCurrentRow < mRows - 1 Then
                                    Me.mCurrentRow = Me.mCurrentRow + 1
                                    ' Do a reading alert
                                    PlayWav(wavExaminerCapture)
                                Else
                                    Me.mCurrentCol = Me.mCurrentCol + 1
                                    ' Do a End of row alert
                                    PlayWav(wavExaminerTurn)
                                End If
                            End If

                            mLastCellCaptured = False
                            If Me.mCurrentCol > mCols - 1 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If

                        ' Rows in falling order, with row mRows - 1 running toward higher columns.
                        ' Done once the row drops below 0.
                        Case SWEEP_LFT_RT_BTM_TP
                            If evenRows = True Then
                                ' Watch sweep pattern
                                If isOddRow = True Then
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentCol > 0 Then
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            Else
                                If isOddRow = True Then
                                    If Me.mCurrentCol > 0 Then
                                        Me.mCurrentCol = Me.mCurrentCol - 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                Else
                                    If Me.mCurrentCol < mCols - 1 Then
                                        Me.mCurrentCol = Me.mCurrentCol + 1
                                        ' Do a reading alert
                                        PlayWav(wavExaminerCapture)
                                    Else
                                        Me.mCurrentRow = Me.mCurrentRow - 1
                                        ' Do a End of row alert
                                        PlayWav(wavExaminerTurn)
                                    End If
                                End If
                            End If
                            mLastCellCaptured = False
                            If Me.mCurrentRow < 0 Then
                                ' Do an End-of-Sweep alert
                                PlayWav(wavExaminerComplete)

                                ' We are done, set start point to next grid location
                                SetSweepStartPointAndPattern()
                            End If
                    End Select

                End If

                ' Move the grid to the current square, regardless of collection mode
                Me.Grid.Row = mCurrentRow
                Me.Grid.Col = mCurrentCol
                ' Setting RowSel and ColSel to the same cell as Row and Col keeps the selection to
                ' the single current cell.
                Grid.RowSel = mCurrentRow
                Grid.ColSel = mCurrentCol
                Grid.FocusRect = MSFlexGridLib.FocusRectSettings.flexFocusHeavy

                Me.Grid.Focus()

                ' Let the user take a look at the data
                Delay_mS(1000)
            Loop

            ' Restore current data
            For gridRow = 0 To mRows - 1
                ' Each sweep ends with all data put back, so the next pass backs up the full grid
                ' again.
                For gridCol = 0 To mCols - 1
                    gData(gridCol, gridRow) = tmpDataArray(gridCol, gridRow)
                    gUnscaledData(gridCol, gridRow) = tmpUnscaledArray(gridCol, gridRow)
                Next
            Next

            ' If we were playing, save that point
            If gReplayCommand = REPLAY_PLAY Then
                ' A sweep that ended on its own while playing returns to REPLAY_STOP, so the next
                ' pass waits at the top instead of replaying at once.
                gReplayCommand = REPLAY_STOP
            End If
        Loop

        ' Restore current data
        For gridRow = 0 To mRows - 1
            ' The copies always hold the latest pass's backup, because every pass takes it before
            ' it can exit.
            For gridCol = 0 To mCols - 1
                gData(gridCol, gridRow) = tmpDataArray(gridCol, gridRow)
                gUnscaledData(gridCol, gridRow) = tmpUnscaledArray(gridCol, gridRow)
            Next
        Next

        ' Paint the real grid
        tmpMin = 1024
        tmpMax = -1024
        For gridRow = 0 To mRows - 1
            For gridCol = 0 To mCols - 1
                ' Get the current data from the grid
                tmpReading = gUnscaledData(gridCol, gridRow)
                ' Check for Undefined data
                If tmpReading <> -9999 Then
                    ' Dont scale undefined data
                    If tmpReading > tmpMax Then
                        tmpMax = tmpReading
                        RescalePlot = True
                    End If
                    If tmpReading < tmpMin Then
                        tmpMin = tmpReading
                        RescalePlot = True
                    End If
                End If ' END undefined data check
            Next
        Next
        ' Same scan as during replay, now over the fully restored data.
        mDataMaxValue = tmpMax
        mDataMinValue = tmpMin
        mDataRange = mDataMaxValue - mDataMinValue

        ' If max-min happen to be on current reading, then rescale everything
        If RescalePlot = True Then
            ' Update the main grid
            PaintGrid()

            ' If the contour plot is being viewed, then update that
            If Me.Pesgo1.Visible = True Then
                UpdateContourPlot()
            End If

            Me.lblMinData.Text = mDataMinValue.ToString
            Me.lblMaxData.Text = mDataMaxValue.ToString
        Else    ' Only update the current cell
            ' Convert the data to a color
            gDataAsColors(mCurrentCol, mCurrentRow) = ConvertDataToColor(mCurrentReading)
            ' mCurrentReading here is the last value read during replay.
            PaintSquare(gDataAsColors(mCurrentCol, mCurrentRow))
            ' If the contour plot is being viewed, then update that
            If Me.Pesgo1.Visible = True Then
                UpdateContourPlot()
            End If
        End If

        ' Turn replay off
        mnuFile.Enabled = True
        mnuTools.Enabled = True
        mnuView.Enabled = True
        mnuHelp.Enabled = True
        btnTrigger.Enabled = True
        If saveReadingTimer = True Then
            tmrReading.Enabled = True
        End If
        If saveCheckTimer = True Then
            tmrCheckForExaminer.Enabled = True
        End If

        ' Set focus to grid
        Me.Grid.Focus()
    End Sub
#End Region ' REPLAY measurements Handler

#Region " FORM event handlers - not autogenerated "

#Region " MENU Handlers "

    Private Sub mnuEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnglish.Click
        ' Set the language to english
        gLanguage = LANGUAGE_ENGLISH
        ' The number is stored under "Language" before SetLanguage applies it. English, Greek and
        ' Turkish use 1, 2 and 3.
        SavedSettings.PutSetting("Language", gLanguage)
        SetLanguage(gLanguage)
    End Sub

    Private Sub mnuGreek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGreek.Click
        ' Set the language to greek
        gLanguage = LANGUAGE_GREEK
        SavedSettings.PutSetting("Language", gLanguage)
        SetLanguage(gLanguage)
    End Sub

    Private Sub mnuTurkish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurkish.Click
        ' Set the language to turkish
        gLanguage = LANGUAGE_TURKISH
        SavedSettings.PutSetting("Language", gLanguage)
        SetLanguage(gLanguage)
    End Sub

    Private Sub mnuHelp2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp2D.Click
        Dim msg As String
        Try
            ' Any exception from ShowHelp is reported with the file name, and the handler returns
            ' normally.
            Help.ShowHelp(Me, "Pegraphs.hlp")
        Catch ex As Exception
            msg = "Pegraphs.hlp" + ControlChars.CrLf + msgErrorReadingFile
            MsgBox(msg, MsgBoxStyle.Exclamation, mAppTitle)
        End Try
    End Sub

    Private Sub mnuHelp3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp3D.Click
        Dim msg As String
        Try
            ' Opens the same file as mnuHelp2D_Click.
            Help.ShowHelp(Me, "Pegraphs.hlp")
        Catch ex As Exception
            msg = "Pegraphs.hlp" + ControlChars.CrLf + msgErrorReadingFile
            MsgBox(msg, MsgBoxStyle.Exclamation, mAppTitle)
        End Try
    End Sub

#End Region ' MENUS

#End Region  '  FORM EVENT handlers - not autogenerated 

End Class
