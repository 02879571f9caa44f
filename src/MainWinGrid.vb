' Stores each reading in a grid of cells shown on the main window and recolours the cells from it.
' The same routines also move the capture position along the chosen sweep pattern. gData,
' gUnscaledData and gDataAsColors are shared arrays indexed (column, row), and SetupGrid fills
' them with -9999 to mark cells with no reading, so SetupGrid has to run before CaptureAndShift or
' PaintGrid. SetupForm lays out the control panel once and sets the m2D_* drawing area that
' SetupGrid divides into cells. Grid's own Row/Col selection acts as the cursor that PaintSquare
' writes to, so every caller points it at a cell before painting.
Imports System.Io
Imports System.Io.Ports
Imports System.Threading
Imports System.Text
Imports System.Drawing.Drawing2D

Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Records mCurrentReading at the current cell, recomputes the data bounds, and repaints either
	''' the whole grid or only that cell. When shift is True it then moves mCurrentCol/mCurrentRow
	''' one step along the active pattern and plays a sound for the kind of step taken.
	''' </summary>
	Private Sub CaptureAndShift(ByVal shift As Boolean)
		Dim RescalePlot As Boolean, min As Integer, max As Integer, v As Integer, i As Integer, ii As Integer
		Dim evenRows As Boolean, evenCols As Boolean, isOddCol As Boolean, isOddRow As Boolean

		' Both arrays get the raw reading. The min/max scan below reads gUnscaledData, while
		' PaintGrid colours from gData.
		gData(mCurrentCol, mCurrentRow) = mCurrentReading
		gUnscaledData(mCurrentCol, mCurrentRow) = mCurrentReading

		' The bounds start outside the expected readings, so the first recorded value replaces
		' both. If every cell is still -9999, mDataRange is -2048, and ConvertDataToColor maps that
		' to index 0.
		max = -1024
		min = 1024

		For ii = 0 To mRows - 1
			For i = 0 To mCols - 1
				v = gUnscaledData(i, ii)

				' Empty cells are skipped, so unread cells never widen the range.
				If v <> -9999 Then
					' RescalePlot is set whenever the scan moves a bound away from its starting
					' value, not only when it differs from the previous
					' mDataMinValue/mDataMaxValue.
					If v > max Then
						max = v
						RescalePlot = True
					End If
					If v < min Then
						min = v
						RescalePlot = True
					End If
				End If

			Next
		Next
		mDataMaxValue = max
		mDataMinValue = min
		' ConvertDataToColor divides by this range in auto-scale mode. Example: readings 100 and
		' 300 give a range of 200.
		mDataRange = mDataMaxValue - mDataMinValue

		' New bounds change the colour of every recorded cell, so the whole grid and the min/max
		' labels are refreshed.
		If RescalePlot Then
			PaintGrid()
			If Pesgo1.Visible Then UpdateContourPlot()
			lblMinData.Text = mDataMinValue.ToString
			lblMaxData.Text = mDataMaxValue.ToString
		Else
			' PaintSquare writes to whichever cell Grid.Row/Grid.Col select. This branch therefore
			' relies on the grid cursor still sitting on the current cell, where SetupGrid and the
			' end of this method leave it.
			gDataAsColors(mCurrentCol, mCurrentRow) = Me.ConvertDataToColor(mCurrentReading)
			PaintSquare(gDataAsColors(mCurrentCol, mCurrentRow))
			If Pesgo1.Visible Then UpdateContourPlot()
		End If

		If shift Then

			Select Case mCollectionMode

				' A raster sweep rather than a serpentine one: every line runs the same way and
				' wraps to the start of the next line. mLastCellCaptured turns True after ten
				' counted steps or at a line end.
				Case COLLECT_MODE_22PRBAUTO

					' Cleared before every step, so it stays True only for the one step that ends
					' a batch or a line.
					mLastCellCaptured = False

					Select Case mSweepDir
						' Example with mCols = 8: stepping right from column 7 gives 8, which is
						' >= mCols. The column wraps to 0 and the row advances, unless this was
						' the last row, in which case the sweep ends.
						Case _22PRBAUTO_SWEEPDIR_RIGHT

							mAutoCount += 1
							mCurrentCol += 1
							' mAutoCount is compared for equality with 10 and is not reset in this
							' method. A count already past 10 only ends a batch at a line end.
							If mAutoCount = 10 Or mCurrentCol >= mCols Then
								mLastCellCaptured = True
								If mCurrentCol >= mCols Then
									mCurrentCol = 0
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerMove)
									Else
										SetSweepStartPointAndPattern()
										PlayWav(wavExaminerComplete)
									End If
								Else
									PlayWav(wavExaminerMove)
								End If
							Else
								PlayWav(wavExaminerCapture)
							End If

						' Mirror of the right sweep: running off column 0 wraps to the last column
						' of the next row.
						Case _22PRBAUTO_SWEEPDIR_LEFT

							mAutoCount += 1
							mCurrentCol -= 1
							If mAutoCount = 10 Or mCurrentCol < 0 Then
								mLastCellCaptured = True
								If mCurrentCol < 0 Then
									mCurrentCol = mCols - 1
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerMove)
									Else
										SetSweepStartPointAndPattern()
										PlayWav(wavExaminerComplete)
									End If
								Else
									PlayWav(wavExaminerMove)
								End If
							Else
								PlayWav(wavExaminerCapture)
							End If

						' Column-wise version: running off the bottom row wraps to row 0 of the
						' next column.
						Case _22PRBAUTO_SWEEPDIR_DOWN

							mAutoCount += 1
							mCurrentRow += 1
							If mAutoCount = 10 Or mCurrentRow >= mRows Then
								mLastCellCaptured = True
								If mCurrentRow >= mRows Then
									mCurrentRow = 0
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerMove)
									Else
										SetSweepStartPointAndPattern()
										PlayWav(wavExaminerComplete)
									End If
								Else
									PlayWav(wavExaminerMove)
								End If
							Else
								PlayWav(wavExaminerCapture)
							End If

						' Running off row 0 wraps to the bottom row of the next column.
						Case _22PRBAUTO_SWEEPDIR_UP

							mAutoCount += 1
							mCurrentRow -= 1
							If mAutoCount = 10 Or mCurrentRow < 0 Then
								mLastCellCaptured = True
								If mCurrentRow < 0 Then
									mCurrentRow = mRows - 1
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerMove)
									Else
										SetSweepStartPointAndPattern()
										PlayWav(wavExaminerComplete)
									End If
								Else
									PlayWav(wavExaminerMove)
								End If
							Else
								PlayWav(wavExaminerCapture)
							End If
                    End Select

				' Serpentine sweeps. isOddCol and isOddRow tell which way the current line runs.
				Case Else
					' Calculate if the next cell is the last cell

					If mCurrentCol Mod 2 = 0 Then
						isOddCol = False
					Else
						isOddCol = True
					End If

					If mCurrentRow Mod 2 = 0 Then
						isOddRow = False
					Else
						isOddRow = True
					End If


					' The parity of the row or column count sets which way the first line runs
					' when a sweep starts from the last row or column. With 5 columns the last
					' index 4 is even; with 6 it is 5 and odd. The two branches swap, so
					' that edge line runs the same way either time.
					If mRows Mod 2 = 0 Then
						evenRows = True
					Else
						evenRows = False
					End If

					If mCols Mod 2 = 0 Then
						evenCols = True
					Else
						evenCols = False
					End If

					' The serpentine branches below count steps but never test mAutoCount, and
					' they always leave mLastCellCaptured False.
					mAutoCount += 1

					Select Case mSweepDir
						' Even rows run left to right and odd rows right to left. Example with 3
						' columns: (0,0),(1,0),(2,0), then (2,1),(1,1),(0,1), then row 2. The
						' sweep ends when the row passes the last one.
						Case SWEEP_LFT_RT_TP_BTM

							If isOddRow Then
								If mCurrentCol > 0 Then
									mCurrentCol -= 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentRow = mCurrentRow + 1
									PlayWav(wavExaminerTurn)
								End If
							Else
								If mCurrentCol < mCols - 1 Then
									mCurrentCol += 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentRow = mCurrentRow + 1
									PlayWav(wavExaminerTurn)
								End If
							End If
							mLastCellCaptured = False
							If mCurrentRow > (mRows - 1) Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

						' Columns are taken from right to left. The parity test makes the
						' rightmost column always run top to bottom: with 6 columns, odd columns
						' go down; with 5, even ones do. The sweep ends when the column drops
						' below 0.
						Case SWEEP_TP_BTM_RT_LFT

							If evenCols Then
								If isOddCol Then
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentRow > 0 Then
										mCurrentRow -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							Else
								If isOddCol Then
									If mCurrentRow > 0 Then
										mCurrentRow -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							End If
							mLastCellCaptured = False
							If mCurrentCol < 0 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

						' Rows are taken from bottom to top, with the bottom row always running
						' right to left whatever the row count's parity. The sweep ends when the
						' row drops below 0.
						Case SWEEP_RT_LFT_BTM_TP

							If evenRows Then
								If isOddRow Then
									If mCurrentCol > 0 Then
										mCurrentCol -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							Else
								If isOddRow Then
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentCol > 0 Then
										mCurrentCol -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							End If
							mLastCellCaptured = False
							If mCurrentRow < 0 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

						' Column 0 runs bottom to top and odd columns top to bottom, moving right
						' one column at each end. The sweep ends past the last column.
						Case SWEEP_BTM_TP_LFT_RT

							If isOddCol Then
								If mCurrentRow < mRows - 1 Then
									mCurrentRow += 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentCol += 1
									PlayWav(wavExaminerTurn)
								End If
							Else
								If mCurrentRow > 0 Then
									mCurrentRow -= 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentCol += 1
									PlayWav(wavExaminerTurn)
								End If
							End If
							mLastCellCaptured = False
							If mCurrentCol > mCols - 1 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

						' Columns are taken from right to left, with the rightmost column always
						' running bottom to top whatever the column count's parity.
						Case SWEEP_BTM_TP_RT_LFT
							If evenCols Then
								If isOddCol Then
									If mCurrentRow > 0 Then
										mCurrentRow -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							Else
								If isOddCol Then
									If mCurrentRow < mRows - 1 Then
										mCurrentRow += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentRow > 0 Then
										mCurrentRow -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentCol -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							End If
							mLastCellCaptured = False
							If mCurrentCol < 0 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

                        ' Row 0 runs right to left and odd rows left to right, moving down a row
                        ' at each end.
                        Case SWEEP_RT_LFT_TP_BTM

                            If isOddRow Then
                                If mCurrentCol < mCols - 1 Then
                                    mCurrentCol += 1
                                    PlayWav(wavExaminerCapture)
                                Else
                                    mCurrentRow += 1
                                    PlayWav(wavExaminerTurn)
                                End If
                            Else
                                If mCurrentCol > 0 Then
                                    mCurrentCol -= 1
                                    PlayWav(wavExaminerCapture)
                                Else
                                    mCurrentRow += 1
                                    PlayWav(wavExaminerTurn)
                                End If
                            End If
                            mLastCellCaptured = False
                            If mCurrentRow > mRows - 1 Then
                                PlayWav(wavExaminerComplete)
                                SetSweepStartPointAndPattern()
                            End If


						' Column 0 runs top to bottom and odd columns bottom to top, moving right
						' a column at each end.
						Case SWEEP_TP_BTM_LFT_RT

							If isOddCol Then
								If mCurrentRow > 0 Then
									mCurrentRow -= 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentCol += 1
									PlayWav(wavExaminerTurn)
								End If
							Else
								If mCurrentRow < mRows - 1 Then
									mCurrentRow += 1
									PlayWav(wavExaminerCapture)
								Else
									mCurrentCol += 1
									PlayWav(wavExaminerTurn)
								End If
							End If
							mLastCellCaptured = False
							If mCurrentCol > mCols - 1 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If

						' Rows are taken from bottom to top, with the bottom row always running
						' left to right whatever the row count's parity.
						Case SWEEP_LFT_RT_BTM_TP

							If evenRows Then
								If isOddRow Then
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentCol > 0 Then
										mCurrentCol -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							Else
								If isOddRow Then
									If mCurrentCol > 0 Then
										mCurrentCol -= 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								Else
									If mCurrentCol < mCols - 1 Then
										mCurrentCol += 1
										PlayWav(wavExaminerCapture)
									Else
										mCurrentRow -= 1
										PlayWav(wavExaminerTurn)
									End If
								End If
							End If
							mLastCellCaptured = False
							If mCurrentRow < 0 Then
								PlayWav(wavExaminerComplete)
								SetSweepStartPointAndPattern()
							End If
					End Select
			End Select

			' These must be in-range indexes. At the end of a sweep this depends on
			' SetSweepStartPointAndPattern having put the position back on the grid. Setting the
			' grid cursor also makes it the cell the next PaintSquare writes to.
			Grid.Row = mCurrentRow
			Grid.Col = mCurrentCol
			Grid.RowSel = mCurrentRow
			Grid.ColSel = mCurrentCol
			Grid.FocusRect = MSFlexGridLib.FocusRectSettings.flexFocusHeavy
			Grid.Focus()
		End If
	End Sub



	''' <summary>
	''' Lays out the window only on its first call. The height above the status bar is split into 12
	''' units: 10 for the control panel, half a unit each for the 3D and Options buttons, and one
	''' for the trigger button.
	''' </summary>
	Private Sub SetupForm()

		Dim w As Integer, h As Integer

		If mFirstTime Then

			' Maximizing comes before any size is read, so the measurements below use the
			' maximized window.
			Me.WindowState = FormWindowState.Maximized

			mFirstTime = False

			' VB's / gives a Double, which rounds when stored in an Integer. Example: a panel
			' width of 201 gives w = 100, so the panel is re-set to 200.
			w = pnlCtrls.Width / 2
			' Example: StatusBar.Top = 600 gives h = 50. The panel takes 0 to 500, 3D 500 to 525,
			' Options 525 to 550, and Trigger 550 to 600.
			h = StatusBar.Top / 12

			pnlCtrls.Width = w * 2
			pnlCtrls.Height = h * 10
			pnlCtrls.Location = New System.Drawing.Point(0, 0)

			chkShowGrid.Width = pnlCtrls.Width - 16
			chkShowNumbers.Width = pnlCtrls.Width - 16
			chkAbs.Width = pnlCtrls.Width - 16

			chkInverter.Width = pnlCtrls.Width - 16
			' Panel contents are stacked upward from the bottom edge. ScalingControls_HideShow
			' repeats these three positions when showing the scaling controls, so the two places
			' must stay in step.
			chkInverter.Top = pnlCtrls.Height - chkInverter.Height - 5
			lblReadingScaled.Top = chkInverter.Top - lblReadingScaled.Height - 2
			lblScaledData.Top = lblReadingScaled.Top - lblScaledData.Height - 2

			txtMultiply.Top = lblScaledData.Top - txtMultiply.Height - 5
			txtAdd.Top = lblScaledData.Top - txtAdd.Height - 5
			' Each slider stretches down to just past its text box.
			Slider1.Height = txtAdd.Top - Slider1.Top + 5
			Slider4.Height = txtMultiply.Top - Slider4.Top + 5

			' Runs after the bottom-anchored layout, so auto-scale mode can pull the display
			' labels up under lblMinData.
			ScalingControls_HideShow(mAutoScaleData)

			btn3D.Width = w * 2
			btn3D.Height = h / 2
			btn3D.Location = New System.Drawing.Point(0, h * 10)

			btnOptions.Width = w * 2
			btnOptions.Height = h / 2
			btnOptions.Location = New System.Drawing.Point(0, CInt(h * 10.5))

			btnTrigger.Width = w * 2
			btnTrigger.Height = h
			btnTrigger.Location = New System.Drawing.Point(0, h * 11)

			' The progress bar shares the trigger button's slot, at a third of its height, and
			' starts hidden.
			pbAutoRead.Visible = False
			pbAutoRead.Width = w * 2
			pbAutoRead.Height = h / 3
			pbAutoRead.Location = New System.Drawing.Point(0, h * 11)

			' The 2D drawing area starts at the panel's right edge and runs down to just above the
			' status bar. SetupGrid sizes cells from these values.
			m2D_X0 = pnlCtrls.Width
			m2D_Y0 = 0
			m2D_W = Me.Size.Width - pnlCtrls.Width - 10
			m2D_H = StatusBar.Top - 1

			StatusBar.Panels(0).Text = MsgNoExmHw
			StatusBar.Panels(0).Tag = STATUS_NOHW

			' The status starts as "no hardware" before the examiner timer is started.
			tmrCheckForExaminer.Start()

		End If
	End Sub

	''' <summary>
	''' Rebuilds the data arrays and the grid for the current mCols x mRows and sizes the cells to
	''' fill the 2D area. It then places the cursor at the sweep start point.
	''' </summary>
	Private Sub SetupGrid()
		Dim i As Integer, j As Integer

		' The inverted bounds give a range of -2048, which ConvertDataToColor treats as "no range"
		' and maps to index 0.
		mDataMinValue = 1024
		mDataMaxValue = -1024
		mDataRange = mDataMaxValue - mDataMinValue
		lblMinData.Text = mDataMinValue.ToString
		lblMaxData.Text = mDataMaxValue.ToString

		' Example: m2D_W = 805 and mCols = 8 give cells 100 pixels wide. mGridAspectRatio is
		' height over width.
		mCellW = CType(m2D_W - 5, Single) / mCols
		mCellH = CType(m2D_H - 5, Single) / mRows
		mGridAspectRatio = mCellH / mCellW

		Grid.FixedCols = 0
		Grid.FixedRows = 0
		Grid.RowHeightMin = 200
		Grid.AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeNone
		Grid.Rows = mRows
		Grid.Cols = mCols

		' ReDim takes upper bounds, so each array gets one spare column and row. Only indexes 0 to
		' mCols-1 and 0 to mRows-1 are set to -9999 and used.
		ReDim gData(mCols, mRows)
		ReDim gDataAsColors(mCols, mRows)
		ReDim gUnscaledData(mCols, mRows)
		ReDim mSweepArray(mCols, mRows)
		ReDim mSweepArrayClr(mCols, mRows)

		For j = 0 To mRows - 1
			For i = 0 To mCols - 1
				gData(i, j) = -9999
				gDataAsColors(i, j) = -9999
				gUnscaledData(i, j) = -9999
			Next
		Next
		Grid.Location = New System.Drawing.Point(m2D_X0, m2D_Y0)
		Grid.Width = m2D_W
		Grid.Height = m2D_H

		' The flex grid measures row heights and column widths in twips, 15 per pixel at 96 DPI.
		For i = 1 To mRows
			Grid.RowHeight(i - 1) = mCellH * 15
		Next
		For i = 1 To mCols
			Grid.ColWidth(i - 1) = mCellW * 15
		Next

		Grid.Focus()

		' The cursor is placed from mCurrentRow/mCurrentCol after the start point is chosen, so
		' the first capture lands on the sweep's first cell.
		SetSweepStartPointAndPattern()
		Grid.Row = mCurrentRow
		Grid.Col = mCurrentCol

	End Sub

	''' <summary>
	''' Maps a reading to a colour index. -9999 passes through unchanged as the empty marker. The
	''' result is clamped to 0 to MAX_COLOR_IDX, except that manual scaling returns -1 for a
	''' negative result.
	''' </summary>
	Private Function ConvertDataToColor(ByVal V As Integer) As Integer
		Dim x As Integer

		If V = -9999 Then
			x = V
		Else
			If mAutoScaleData Then
				If mDataRange <= 0 Then
					x = 0
				Else
					' Linear scaling over the recorded bounds. Example with min 100 and range 100:
					' V = 150 gives 50 * 37 / 100 = 18.5, stored as 18. V = 200 gives 37, which
					' the clamp then limits.
					V -= mDataMinValue
					V = V * 37
					V = V / mDataRange
					If V > MAX_COLOR_IDX Then V = MAX_COLOR_IDX
					If V < 0 Then V = 0
					x = V
				End If
			Else
				' Manual mode: subtract mCorrection, then divide or multiply by
				' mMultiplyDivideVal, then add or subtract mAddSubtractVal. Division is skipped
				' when the divisor is 0. Example: 500 - 100 = 400, / 4 = 100, - 80 = 20.
				V -= mCorrection
				If Not mMultiplyDivide Then
					If mMultiplyDivideVal <> 0 Then
						V = V / mMultiplyDivideVal
					End If
				Else
					V = V * mMultiplyDivideVal
				End If
				If mAddSubtract Then
					V += mAddSubtractVal
				Else
					V -= mAddSubtractVal
				End If
				' The early return skips the inverter below, so -1 reaches PaintSquare unchanged
				' and is drawn as index 0.
				If V < 0 Then
					Return -1
				Else
					If V > MAX_COLOR_IDX Then V = MAX_COLOR_IDX
					x = V
				End If
			End If

			' Mirrors the index, so the lowest reading takes the top colour. In auto mode with no
			' range, this turns index 0 into MAX_COLOR_IDX.
			If chkInverter.Checked Then
				x = MAX_COLOR_IDX - x
            End If
        End If

        Return x
	End Function

	''' <summary>
	''' Does nothing unless mOkToPaintGrid is set. Otherwise it recomputes every cell's colour from
	''' gData and paints it by moving the grid cursor over each cell in turn.
	''' </summary>
	Private Sub PaintGrid()
		Dim i As Integer, j As Integer, r As Integer, c As Integer

		If mOkToPaintGrid Then
            ' Save the current active row/column
            ' Turning off Grid visibility disables row/column tracking
            r = Grid.Row
            c = Grid.Col

            ' Hiding the grid during the loop avoids drawing the grid cursor as it passes every
            ' cell.
            Grid.Visible = False
            For j = 0 To mRows - 1
                Grid.Row = j
                For i = 0 To mCols - 1
                    Grid.Col = i
                    ' Grid.Row and Grid.Col were set just above, so PaintSquare paints this cell.
                    gDataAsColors(i, j) = ConvertDataToColor(gData(i, j))
                    PaintSquare(gDataAsColors(i, j))
                Next
            Next
            Cursor.Current = Cursors.Default
            Grid.Visible = True

            ' Restore the row/column state
            Grid.Row = r
            Grid.Col = c
            Grid.Focus()

        End If
    End Sub


    ' The data and conversion to color index have all been done
    ' now draw a single square
    Private Sub PaintSquare(ByVal V As Integer)
        ' Paints the cell Grid.Row/Grid.Col select. An empty cell shows its sweep label; otherwise
        ' the background comes from the colour table, with the index shown as text when
        ' chkShowNumbers is checked.
        Grid.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        If V = -9999 Then
            ' Place a target if we moved the examiner prior to collecting a reading
            ' An empty cell shows its AbsLoc on black, in that cell's colour from mSweepArrayClr.
            Grid.Text = mSweepArray(Grid.Col, Grid.Row).AbsLoc.ToString

            ' Change the text color
            Grid.CellForeColor = mSweepArrayClr(Grid.Col, Grid.Row)

            Grid.CellBackColor = Color.Black
        Else
            ' ConvertDataToColor can return -1, and PlotClrArray is indexed 0 to 36.
            If V < 0 Then V = 0
            If V > MAX_COLOR_IDX Then V = MAX_COLOR_IDX
            If chkShowNumbers.Checked Then
                Grid.Text = V.ToString
            Else
                Grid.Text = ""
            End If
            Grid.CellBackColor = Color.FromArgb(PlotClrArray(PlotClrMode, V))
            ' Change the text color
            Grid.CellForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' Hide=True hides the correction and math controls and moves the display labels up under
    ''' lblMinData. Hide=False shows them and puts the labels back at the bottom-anchored places
    ''' SetupForm uses.
    ''' </summary>
    Private Sub ScalingControls_HideShow(ByVal Hide As Boolean)
        ' For user that prefer "AutoScaling" hide all the 
        ' "reference and math operator" buttons on the control panel
        ' and move the first of the "display the data" controls up

        If Hide Then
            lblCorrection.Visible = False
            txtCorrection.Visible = False
            btnMultiplyGrid.Visible = False
            btnAddGrid.Visible = False
            Slider1.Visible = False
            Slider4.Visible = False
            txtMultiply.Visible = False
            txtAdd.Visible = False
            lblScaledData.Top = lblMinData.Top + lblMinData.Height + 5
            lblReadingScaled.Top = lblScaledData.Top + lblScaledData.Height + 2
            chkInverter.Top = lblReadingScaled.Top + lblReadingScaled.Height + 2

        Else
            lblCorrection.Visible = True
            txtCorrection.Visible = True
            btnMultiplyGrid.Visible = True
            btnAddGrid.Visible = True
            Slider1.Visible = True
            Slider4.Visible = True
            txtMultiply.Visible = True
            txtAdd.Visible = True
            chkInverter.Top = pnlCtrls.Height - chkInverter.Height - 5
            lblReadingScaled.Top = chkInverter.Top - lblReadingScaled.Height - 2
            lblScaledData.Top = lblReadingScaled.Top - lblScaledData.Height - 2
        End If

    End Sub

    ''' <summary>
    ''' Sets the trigger button's caption to match the collection mode. Every mode not listed gets
    ''' the single-capture caption.
    ''' </summary>
    Private Sub SetCollectionMode(ByVal mode As Integer)
        Select Case mode
            Case COLLECT_MODE_22PRBAUTO
                btnTrigger.Text = MsgBtnStartx10
            Case 3
                btnTrigger.Text = MsgBtnStartx4
            Case COLLECT_MODE_AUTO
                btnTrigger.Text = MsgBtnStart
            Case Else
                btnTrigger.Text = MsgBtnCapture
        End Select
    End Sub

    ''' <summary>
    ''' Converts a string to the bytes of the named character set: first to UTF-16 bytes, then
    ''' through Encoding.Convert. Characters the target set cannot hold are replaced by that
    ''' encoding's fallback.
    ''' </summary>
    Private Function EncodeString(ByRef SourceData As String, ByRef CharSet As String) As Byte()
        Dim tBuffer() As Byte, DestEnc As System.Text.Encoding, UTF16Enc As System.Text.Encoding
        UTF16Enc = System.Text.Encoding.Unicode
        tBuffer = UTF16Enc.GetBytes(SourceData)
        ' Encoding.GetEncoding throws ArgumentException for a name it does not recognize.
        DestEnc = System.Text.Encoding.GetEncoding(CharSet)
        EncodeString = System.Text.Encoding.Convert(UTF16Enc, DestEnc, tBuffer)
    End Function
End Class
