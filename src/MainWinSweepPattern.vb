' Part of the main form: it switches the trigger button into auto-read mode and builds the sweep
' map that sets the order in which grid cells are visited. SetSweepStartPointAndPattern reads
' mRows, mCols, mCollectionMode and mSweepDir and fills two column-first arrays. mSweepArray(C, R)
' gets each cell's sequence number, sweep number and position within its sweep, and
' mSweepArrayClr(C, R) gets its display colour. It also sets mCurrentCol/mCurrentRow to the corner
' where the first sweep starts. mRows and mCols must be positive, and both arrays must cover at
' least mCols by mRows before the map is built.
Imports Gigasoft.ProEssentials
Imports System.Convert
Imports System.Array

Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the button shows one of the three start captions. A second call while the
    ''' caption reads MsgBtnStop does nothing, so the saved top and height are never overwritten
    ''' with the already shrunk values.
    ''' </summary>
    Private Sub AutoReadStart()
        If btnTrigger.Text = MsgBtnStart Or btnTrigger.Text = MsgBtnStartx4 Or btnTrigger.Text = MsgBtnStartx10 Then
            btnTrigger.Text = MsgBtnStop
            mAutoRead = True
            ' Auto-read starts with a zero countdown and a flag set, which other form code reads
            ' to drive captures.
            mCountDownToCapture = 0
            pbAutoRead.Visible = True
            pbAutoRead.Minimum = 0
            ' The bar's range is twice mInterval, for example 0 to 10 when mInterval is 5.
            pbAutoRead.Maximum = mInterval * 2
            pbAutoRead.Value = 0
            ' The button's original top and height are kept in fields before the button is
            ' resized, so the full-size layout is still known afterwards.
            mSaveBtnTriggerTop = btnTrigger.Top
            mSaveBtnTriggerHeight = btnTrigger.Height
            ' The button loses the bar's height and is moved to just below the bar, so the bar
            ' takes the space at the top of the button's old area.
            btnTrigger.Height = btnTrigger.Height - pbAutoRead.Height
            btnTrigger.Top = pbAutoRead.Top + pbAutoRead.Height
            ' Pending window messages are processed so the new caption, the visible bar and the
            ' moved button repaint right away.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Each cell gets AbsLoc, a 1-based number that counts cells in the order the chosen pattern
    ''' visits them, so the starting corner is 1. Sweep numbers the row or column pass from 1 at the
    ''' starting side. Point counts from 1 along the direction that sweep runs. The first sweep is
    ''' coloured LightGreen, the last LightSalmon and the rest LightGray. When there is only one
    ''' sweep, the first-sweep test is checked first, so that sweep is green.
    ''' </summary>
    Private Sub SetSweepStartPointAndPattern()
        ' Marks the last-captured flag as set each time the map is rebuilt, before any pattern is
        ' chosen.
        mLastCellCaptured = True
        Dim lTempCellProps As ExaminerCellProperties
        Dim lCurrCell As Integer = 1
        ' TWO LOGICAL LOCATION IDS ARE USED:
        '
        ' "ABSOLUTE LOCATION ID" is derived from absolute cell position matrix (upper left corner to lower right corner)
        ' "RELATIVE LOCATION ID"  is derived from relative cell position matrix (based on current starting location and pattern directions)

        ' Collection mode 4: raster scan, every Sweep runs in the same direction
        If mCollectionMode = COLLECT_MODE_22PRBAUTO Then
            ' Raster mode: every sweep runs the same way, so lCurrCell simply rises by one per
            ' cell in visit order and becomes AbsLoc directly.
            Select Case mSweepDir
                ' Rows scanned left to right from the top. With 3 columns and 2 rows, AbsLoc runs
                ' 1, 2, 3 across the top row and 4, 5, 6 across the second row.
                Case _22PRBAUTO_SWEEPDIR_RIGHT
                    ' horizontal from upper left, Sweeps are rows
                    mCurrentRow = 0
                    mCurrentCol = 0
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = R + 1
                            lTempCellProps.Point = C + 1
                            ' Arrays are indexed column first, so C is always the first subscript
                            ' whatever the loop nesting.
                            mSweepArray(C, R) = lTempCellProps
                            ' In row sweeps the colour depends on the row: the top row is sweep 1
                            ' (green) and the bottom row is the last sweep (salmon).
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                ' Columns scanned top to bottom from the left. The outer loop over C makes AbsLoc
                ' count down each column before moving right.
                Case _22PRBAUTO_SWEEPDIR_DOWN
                    mCurrentCol = 0
                    mCurrentRow = 0
                    ' vertical from upper left, Sweeps are cols
                    For C As Integer = 0 To mCols - 1
                        For R As Integer = 0 To mRows - 1
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = C + 1
                            lTempCellProps.Point = R + 1
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                ' Rows scanned right to left, starting at the top-right cell.
                Case _22PRBAUTO_SWEEPDIR_LEFT
                    mCurrentCol = mCols - 1
                    mCurrentRow = 0
                    ' horizontal from upper right, Sweeps are rows, right to left
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = mCols - 1 To 0 Step -1
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = R + 1
                            ' Point counts from the right edge: with 4 columns, C = 3 gives Point
                            ' 1 and C = 0 gives Point 4. Because C descends, AbsLoc 1 lands on the
                            ' top-right cell.
                            lTempCellProps.Point = mCols - C
                            mSweepArray(C, R) = lTempCellProps
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                ' Any other direction value scans columns bottom-up from the lower-left corner.
                Case Else ' 3
                    mCurrentCol = 0
                    mCurrentRow = mRows - 1
                    ' vertical from lower left, Sweeps are cols, bottom up
                    For C As Integer = 0 To mCols - 1
                        For R As Integer = mRows - 1 To 0 Step -1
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = C + 1
                            ' Point counts up from the bottom row: with 3 rows, R = 2 gives Point
                            ' 1. Sweeps are numbered by column from the left.
                            lTempCellProps.Point = mRows - R
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
            End Select ' Select Case mSweepDir
            ' Raster mode returns here, so the serpentine patterns below never run for it.
            Exit Sub
        End If

        ' MODES 1-8 Serpentine
        Select Case mSweepDir
            ' Serpentine patterns compute AbsLoc from a closed formula for each cell, so the loop
            ' order does not matter. Alternate sweeps reverse direction so that consecutive AbsLoc
            ' values stay adjacent.
            Case SWEEP_LFT_RT_TP_BTM
                mCurrentRow = 0
                mCurrentCol = 0
                ' MODE 1  horizontal from upper left, S shaped Sweep (rows), continue until aborted
                For R As Integer = 0 To mRows - 1
                    For C As Integer = 0 To mCols - 1
                        ' Even rows (0, 2, ...) run left to right, and odd rows run right to left.
                        If R Mod 2 = 0 Then
                            ' Even rows count up from the row's left cell. With 4 columns, row 0
                            ' gives AbsLoc 1 to 4 from left to right.
                            lCurrCell = R * mCols + C + 1
                            lTempCellProps.Point = C + 1
                        Else
                            ' Odd rows count down from the row's right end. With 4 columns, row 1
                            ' gives 8 at C = 0 and 5 at C = 3, so 5 sits directly under 4.
                            lCurrCell = (R + 1) * mCols - C
                            lTempCellProps.Point = mCols - C
                        End If
                        lTempCellProps.AbsLoc = lCurrCell ' absolute cell location as measured across whole grid (regardless of starting location)
                        lTempCellProps.Sweep = R + 1
                        mSweepArray(C, R) = lTempCellProps
                        If R = 0 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                        ElseIf R = mRows - 1 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                        Else
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                        End If
                        lCurrCell += 1
                    Next
                Next
            ' Columns snake from the top-right cell. Which column parity runs downward depends on
            ' whether mCols is even, because the rightmost column must always be sweep 1 running
            ' top to bottom.
            Case SWEEP_TP_BTM_RT_LFT
                mCurrentCol = mCols - 1
                mCurrentRow = 0
                ' MODE 2  vertical from upper right, S shaped Sweep (cols), continue until aborted
                If mCols Mod 2 = 0 Then
                    ' mCols is even, so the rightmost column has an odd index and runs down, while
                    ' even-indexed columns run up.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If C Mod 2 = 0 Then
                                ' With 4 columns and 3 rows, column 2 is the second sweep: it
                                ' holds 4 at the bottom (R = 2) up to 6 at the top, continuing
                                ' from 3 at the bottom of column 3.
                                lCurrCell = (mCols - (C + 1)) * mRows + (mRows - (R + 1)) + 1
                                lTempCellProps.Point = mRows - R
                            Else
                                lCurrCell = (mCols - (C + 1)) * mRows + (R + 1)
                                lTempCellProps.Point = R + 1
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            ' Sweeps are numbered from the right, so the colours are reversed: the
                            ' rightmost column is green and column 0 is salmon.
                            lTempCellProps.Sweep = mCols - C
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                Else
                    ' mCols is odd, so the rightmost column has an even index. The parity roles
                    ' swap: even columns run down and odd columns run up.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If C Mod 2 = 0 Then
                                ' With 3 columns and 2 rows, column 2 gives AbsLoc R + 1: 1 at the
                                ' top and 2 at the bottom.
                                lCurrCell = (mCols - (C + 1)) * mRows + (R + 1)
                                lTempCellProps.Point = R + 1
                            Else
                                lCurrCell = (mCols - (C + 1)) * mRows + (mRows - (R + 1)) + 1
                                lTempCellProps.Point = mRows - R
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mCols - C
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                End If
            ' Rows snake from the lower-right cell. mRows parity decides which row indexes run
            ' right to left, so the bottom row is always sweep 1 and runs leftward.
            Case SWEEP_RT_LFT_BTM_TP
                mCurrentCol = mCols - 1
                mCurrentRow = mRows - 1
                ' MODE 3  horizontal from lower right, S shaped Sweep (rows), continue until aborted
                If mRows Mod 2 = 0 Then
                    ' mRows is even, so the bottom row has an odd index. Odd rows run right to
                    ' left and even rows run left to right.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If R Mod 2 = 0 Then
                                lCurrCell = (mRows - (R + 1)) * mCols + (C + 1)
                                lTempCellProps.Point = C + 1
                            Else
                                ' With 2 rows and 3 columns, the bottom row gives 3 - C: 1 at C =
                                ' 2 and 3 at C = 0. The top row then gives 4 to 6 from left to
                                ' right.
                                lCurrCell = (mRows - (R + 1)) * mCols + (mCols - (C + 1)) + 1
                                lTempCellProps.Point = mCols - C
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            ' Sweeps count upward from the bottom row, which is why the bottom row
                            ' is green and the top row salmon.
                            lTempCellProps.Sweep = mRows - R
                            mSweepArray(C, R) = lTempCellProps
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                Else
                    ' mRows is odd, so the bottom row has an even index and the parity roles swap:
                    ' even rows run right to left.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If R Mod 2 = 0 Then
                                lCurrCell = (mRows - (R + 1)) * mCols + (mCols - (C + 1)) + 1
                                lTempCellProps.Point = mCols - C
                            Else
                                lCurrCell = (mRows - (R + 1)) * mCols + (C + 1)
                                lTempCellProps.Point = C + 1
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mRows - R
                            mSweepArray(C, R) = lTempCellProps
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                End If
            ' Columns snake from the lower-left cell. Even columns run bottom-up and odd columns
            ' run top-down, so column 0 is always sweep 1.
            Case SWEEP_BTM_TP_LFT_RT
                mCurrentCol = 0
                mCurrentRow = mRows - 1
                ' MODE 4  vertical from lower left, S shaped Sweep (cols), continue until aborted
                For R As Integer = 0 To mRows - 1
                    For C As Integer = 0 To mCols - 1
                        If C Mod 2 = 0 Then
                            ' With 3 rows, column 0 gives 3 - R: 1 at the bottom and 3 at the top.
                            lCurrCell = (C + 1) * mRows - R
                            lTempCellProps.Point = mRows - R
                        Else
                            ' Column 1 then continues at the top: 4 at R = 0 and 6 at the bottom.
                            lCurrCell = C * mRows + (R + 1)
                            lTempCellProps.Point = R + 1
                        End If
                        lTempCellProps.AbsLoc = lCurrCell
                        lTempCellProps.Sweep = C + 1
                        mSweepArray(C, R) = lTempCellProps
                        If C = 0 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                        ElseIf C = mCols - 1 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                        Else
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                        End If
                        lCurrCell += 1
                    Next
                Next
            ' Columns snake from the lower-right cell. mCols parity is tested so the rightmost
            ' column always runs bottom-up as sweep 1.
            Case SWEEP_BTM_TP_RT_LFT
                mCurrentCol = mCols - 1
                mCurrentRow = mRows - 1
                ' MODE 5  vertical from lower right, S shaped Sweep (cols), continue until aborted
                If mCols Mod 2 = 0 Then
                    ' mCols is even, so the rightmost column has an odd index and runs up, while
                    ' even columns run down.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If C Mod 2 = 0 Then
                                ' Even columns run top to bottom, continuing from the previous
                                ' column's top cell.
                                lCurrCell = (mCols - (C + 1)) * mRows + (R + 1)
                                lTempCellProps.Point = R + 1
                            Else
                                lCurrCell = (mCols - (C + 1)) * mRows + (mRows - (R + 1)) + 1
                                lTempCellProps.Point = mRows - R
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mCols - C
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                Else
                    ' mCols is odd. With 3 columns and 2 rows, column 2 gives 2 - R (1 at the
                    ' bottom), and column 1 gives 3 at the top and 4 at the bottom.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If C Mod 2 = 0 Then
                                lCurrCell = (mCols - (C + 1)) * mRows + (mRows - (R + 1)) + 1
                                lTempCellProps.Point = mRows - R
                            Else
                                lCurrCell = (mCols - (C + 1)) * mRows + (R + 1)
                                lTempCellProps.Point = R + 1
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mCols - C
                            mSweepArray(C, R) = lTempCellProps
                            If C = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf C = mCols - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                End If
            ' Rows snake from the top-right cell. Even rows run right to left and odd rows left to
            ' right. Row 0 is sweep 1 for any mRows, so no parity branch is needed.
            Case SWEEP_RT_LFT_TP_BTM
                mCurrentCol = mCols - 1
                mCurrentRow = 0
                ' MODE 6  horizontal from upper right, S shaped Sweep (rows), continue until aborted
                For R As Integer = mRows - 1 To 0 Step -1
                    For C As Integer = 0 To mCols - 1
                        If R Mod 2 = 0 Then
                            ' With 3 columns, row 0 gives 3 - C: 1 at C = 2 and 3 at C = 0.
                            lCurrCell = (R + 1) * mCols - C
                            lTempCellProps.Point = mCols - C
                        Else
                            ' Row 1 continues at the left edge: 4 at C = 0 up to 6 at C = 2.
                            lCurrCell = R * mCols + C + 1
                            lTempCellProps.Point = C + 1
                        End If
                        lTempCellProps.AbsLoc = lCurrCell
                        lTempCellProps.Sweep = R + 1
                        mSweepArray(C, R) = lTempCellProps
                        If R = 0 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                        ElseIf R = mRows - 1 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                        Else
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                        End If
                        lCurrCell += 1
                    Next
                Next
            ' Columns snake from the top-left cell. Even columns run down and odd columns run up.
            Case SWEEP_TP_BTM_LFT_RT
                mCurrentCol = 0
                mCurrentRow = 0
                ' MODE 7  vertical from upper left, S shaped Sweep (cols), continue until aborted
                For R As Integer = 0 To mRows - 1
                    For C As Integer = 0 To mCols - 1
                        If C Mod 2 = 0 Then
                            ' With 3 rows, column 0 gives 1 at the top and 3 at the bottom.
                            lCurrCell = C * mRows + R + 1
                            lTempCellProps.Point = R + 1
                        Else
                            ' Column 1 gives 6 - R, so 4 sits at the bottom next to 3 and 6 is at
                            ' the top.
                            lCurrCell = (C + 1) * mRows - R
                            lTempCellProps.Point = mRows - R
                        End If
                        lTempCellProps.AbsLoc = lCurrCell
                        lTempCellProps.Sweep = C + 1
                        mSweepArray(C, R) = lTempCellProps
                        If C = 0 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                        ElseIf C = mCols - 1 Then
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                        Else
                            mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                        End If
                        lCurrCell += 1
                    Next
                Next
            ' Any remaining direction snakes rows from the lower-left cell. mRows parity keeps the
            ' bottom row as sweep 1 running left to right.
            Case Else
                mCurrentCol = 0
                mCurrentRow = mRows - 1
                ' MODE 8  horizontal from lower left, S shaped Sweep (rows), continue until aborted
                If mRows Mod 2 = 0 Then
                    ' mRows is even, so the bottom row has an odd index. Odd rows run left to
                    ' right and even rows run right to left.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If R Mod 2 = 0 Then
                                ' Even rows here count from the right end: with 2 rows and 3
                                ' columns, the top row gives 6 at C = 0 and 4 at C = 2, so 4 sits
                                ' above the bottom row's last cell, 3.
                                lCurrCell = (mRows - (R + 1)) * mCols + (mCols - (C + 1)) + 1
                                lTempCellProps.Point = mCols - C
                            Else
                                lCurrCell = (mRows - (R + 1)) * mCols + (C + 1)
                                lTempCellProps.Point = C + 1
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mRows - R
                            mSweepArray(C, R) = lTempCellProps
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                Else
                    ' mRows is odd. With 3 rows and 2 columns, the bottom row gives 1 and 2 from
                    ' left to right, the middle row gives 3 at C = 1 and 4 at C = 0, and the top
                    ' row gives 5 and 6.
                    For R As Integer = 0 To mRows - 1
                        For C As Integer = 0 To mCols - 1
                            If R Mod 2 = 0 Then
                                lCurrCell = (mRows - (R + 1)) * mCols + (C + 1)
                                lTempCellProps.Point = C + 1
                            Else
                                lCurrCell = (mRows - (R + 1)) * mCols + (mCols - (C + 1)) + 1
                                lTempCellProps.Point = mCols - C
                            End If
                            lTempCellProps.AbsLoc = lCurrCell
                            lTempCellProps.Sweep = mRows - R
                            mSweepArray(C, R) = lTempCellProps
                            If R = 0 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightSalmon
                            ElseIf R = mRows - 1 Then
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGreen
                            Else
                                mSweepArrayClr(C, R) = System.Drawing.Color.LightGray
                            End If
                            lCurrCell += 1
                        Next
                    Next
                End If
        End Select ' Select Case mSweepDir
    End Sub

End Class
