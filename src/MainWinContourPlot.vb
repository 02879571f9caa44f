' Builds and refreshes a contour chart on the Pesgo1 control from the form's 2-D grid data. It
' also switches the view between that chart and the Grid control, and holds small helpers for the
' examiner's power lines and for stopping automatic reading. SetupContourPlot configures the chart
' and sizes the shared mnQ and mpMyXData, mpMyYData and mpMyZData arrays. UpdateContourPlot
' refills those same arrays without resizing them, so it relies on SetupContourPlot having run for
' the current mRows and mCols. Both read gUnscaledData, gDataAsColors, mAutoScaleData, PlotClrMode
' and the inverter check box, so a change to any of these shows only after one of them is called
' again.
Option Strict Off
Option Explicit On
Imports Gigasoft.ProEssentials.Enums
Partial Public Class MainWin
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Rebuilds the contour chart from scratch. It resets the control, lays it over Grid, loads the
	''' three point arrays, chooses a palette and sets every display option.
	''' </summary>
	Private Sub SetupContourPlot()

        ' Nothing happens if the chart control was never created.
        If Pesgo1 Is Nothing Then Exit Sub
        ' Hack!  Reset() makes sure these properties get set properly
        Pesgo1.PeFunction.Reset()
        '------------------------------------------------------------
        Pesgo1.Location = Grid.Location
        Pesgo1.Size = Grid.Size
        ' There is one chart point per grid cell. ReDim gives an upper bound of mnQ, so each array
        ' holds mnQ + 1 elements, one more than there are cells.
        mnQ = mRows * mCols
        ReDim mpMyXData(mnQ)
        ReDim mpMyYData(mnQ)
        ReDim mpMyZData(mnQ)
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim Q As Integer
        Dim n As Double
        Dim ColorIncr As Double
        Dim tm As Short
        ' These are starting values for the running max and min. Only non-null cells move them.
        Dim pMaxdatavalue As Double = -9999999.9
        Dim pMindatavalue As Double = 9999999.9
        ' vn 1.44S8: changed reset to use PE nicknames
        Pesgo1.PeData.NullDataValueX = -9999.0
        ' The value -9999 marks a missing cell both in gUnscaledData and in the chart's null
        ' settings, so the test below and the later null replacement agree.
        Pesgo1.PeData.NullDataValue = -9999.0
        For j = 0 To mRows - 1
            For i = 0 To mCols - 1
                ' Cells are laid out row by row, so with mCols = 4 the cell i = 2, j = 1 lands at
                ' Q = 6. X gets the column, and the row goes into Z at the mirrored index mnQ - 1
                ' - Q. Each point's Z therefore ends up as mRows - 1 minus its own row: with mRows
                ' = 3, index 0 gets Z = 2.
                Q = j * mCols + i
                mpMyXData(Q) = i
                mpMyZData(mnQ - 1 - Q) = j

                ' Fix 1.43N5 - eliminate Get2DData function
                ' get the "unscaled" data now (relative data)
                n = gUnscaledData(i, j)
                ' Missing cells keep the null marker and stay out of the max/min, so the range
                ' covers real readings only.
                If n = -9999.0 Then

                    mpMyYData(Q) = Pesgo1.PeData.NullDataValue
                Else
                    mpMyYData(Q) = n
                    If mpMyYData(Q) > pMaxdatavalue Then pMaxdatavalue = mpMyYData(Q)
                    If mpMyYData(Q) < pMindatavalue Then pMindatavalue = mpMyYData(Q)
                End If
            Next i
        Next j

        ' Each grid row is a subset and each column is a point.
        Pesgo1.PeData.Subsets = mRows
        Pesgo1.PeData.Points = mCols
        ' This range of real readings is used to rescale color indexes below and to set the
        ' contour interval.
        Dim tnewdataRange As Double = pMaxdatavalue - pMindatavalue
        ' When auto scaling is off, each value is replaced by its color index mapped back onto the
        ' data range as n * range / 37 + min. With min 10 and range 100, index 0 gives 10 and
        ' index 37 gives 110. Cells holding the null marker are left as they are.
        If Not mAutoScaleData Then
            For j = 0 To mRows - 1
                For i = 0 To mCols - 1
                    Q = j * mCols + i
                    n = gDataAsColors(i, j)
                    ' Inverting flips the index against MAX_COLOR_IDX before it is mapped.
                    If chkInverter.Checked Then
                        n = MAX_COLOR_IDX - n
                    End If
                    If mpMyYData(Q) <> CSng(Pesgo1.PeData.NullDataValue) Then
                        n *= tnewdataRange
                        n /= 37
                        n += pMindatavalue
                        mpMyYData(Q) = n
                    End If
                Next i
            Next j
        End If
        ' This final pass runs before the data goes to the chart. Null cells become 0 and real
        ' zeros are nudged to 0.00001, so a genuine zero reading never equals an emptied cell.
        For i = 0 To mnQ
            If mpMyYData(i) = Pesgo1.PeData.NullDataValue Then
                mpMyYData(i) = 0
            Else
                If mpMyYData(i) = 0.0# Then
                    mpMyYData(i) = 0.00001
                End If
            End If
        Next i
        ' The arrays are handed to the chart's native object by numeric property ID, each with mnQ
        ' as the count.
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2135, mpMyXData, mnQ)
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2900, mpMyYData, mnQ)
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2140, mpMyZData, mnQ)
        ' The contour interval spreads the range over 68 steps: min 10 and max 77 give (67 + 1) /
        ' 68 = 1.
        ColorIncr = (pMaxdatavalue - pMindatavalue + 1) / 68
        Pesgo1.PeGrid.Configure.ManualZAxisLine = ColorIncr
        ' This is a scratch buffer for reversing the palette; only entries 0 to 69 are used.
        Dim pNewColorPal(100) As System.Drawing.Color
        ' Mode 0 is a gray ramp from 48 to 255 in steps of 3 (tm = 69 gives 255). It is reversed
        ' unless the inverter is checked, so by default index 0 is the brightest.
        If (PlotClrMode = 0) Then
            For tm = 0 To 69
                m = tm * 3 + 48
                Pesgo1.PeColor.SubsetColors(tm) = Color.FromArgb(m, m, m)
            Next tm
            If Not (chkInverter.Checked) Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        ElseIf (PlotClrMode = 1) Then
            ' Mode 1 fills ten bands of seven entries, from blues at index 69 through pale tones
            ' down to reds at index 0. The bands cover 63-69, 56-62 and so on down to 0-6, leaving
            ' no gaps.
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(69 - tm) = Color.FromArgb(0, 0, 64 + tm * 18)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(69 - 7 - tm) = Color.FromArgb(tm * 18, tm * 18, 192 + tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(55 - tm) = Color.FromArgb(128 + tm * 9, 128 + tm * 9, 255)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(41 + 7 - tm) = Color.FromArgb(192, 192 + tm * 9, 255)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(41 - tm) = Color.FromArgb(192, 255, 255 - tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(27 + 7 - tm) = Color.FromArgb(192 + tm * 9, 255, 192)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(27 - tm) = Color.FromArgb(255, 255 - tm * 9, 192)
            Next tm

            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(13 + 7 - tm) = Color.FromArgb(255 - tm * 9, 192 - tm * 9, 192 - tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(6 + 7 - tm) = Color.FromArgb(192, 128 - tm * 18, 128 - tm * 18)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(6 - tm) = Color.FromArgb(192 - tm * 18, 0, 0)
            Next tm
            ' Unlike modes 0 and 2, this palette is reversed only when the inverter is checked.
            If chkInverter.Checked = True Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        ElseIf (PlotClrMode = 2) Then
            ' Mode 2 is a ramp with red fixed at 192, no blue, and green rising from 48 to 255. It
            ' is reversed unless the inverter is checked. For any other PlotClrMode value the
            ' subset colors are left untouched.
            For tm = 0 To 69
                m = tm * 3 + 48
                Pesgo1.PeColor.SubsetColors(tm) = Color.FromArgb(192, m, 0)
            Next tm
            If Not (chkInverter.Checked) Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        End If
        ' Shades use the unreversed gray ramp whatever the mode or inverter setting.
        For tm = 0 To 69
            Pesgo1.PeColor.SubsetShades(tm) = Color.FromArgb(48 + (tm * 3), 48 + (tm * 3), 48 + (tm * 3))
        Next tm
        ' The axis limits match the cell indexes stored in X and Z, so the plot spans columns 0 to
        ' mCols - 1 and rows 0 to mRows - 1.
        Pesgo1.PeGrid.Configure.ManualScaleControlX = ManualScaleControl.MinMax
        Pesgo1.PeGrid.Configure.ManualMinX = 0
        Pesgo1.PeGrid.Configure.ManualMaxX = mCols - 1
        Pesgo1.PeGrid.Configure.ManualScaleControlY = ManualScaleControl.MinMax
        Pesgo1.PeGrid.Configure.ManualMinY = 0
        Pesgo1.PeGrid.Configure.ManualMaxY = mRows - 1
        Pesgo1.PeLegend.ContourStyle = True
        Pesgo1.PePlot.Option.GraphDataLabels = False
        Pesgo1.PeLegend.Show = False
        Pesgo1.PeGrid.Option.ShowXAxis = ShowAxis.None
        Pesgo1.PeGrid.Option.ShowYAxis = ShowAxis.None
        Pesgo1.PeColor.Desk = Color.Gray
        Pesgo1.PeColor.GraphBackground = Color.Black
        ' Grid lines are drawn only when the check box is set, and the foreground color changes
        ' only in that case.
        If chkShowGrid.Checked Then
            Pesgo1.PeColor.GraphForeground = Color.LightGray
            Pesgo1.PeGrid.LineControl = GridLineControl.Both
        Else
            Pesgo1.PeGrid.LineControl = GridLineControl.None
        End If
        Pesgo1.PeGrid.Configure.ManualXAxisTicknLine = True
        Pesgo1.PeGrid.Configure.ManualYAxisTicknLine = True
        ' Line and tick spacing of (n - 1) / n splits each axis span into n equal intervals. With
        ' 10 columns the interval is 0.9 across a span of 9.
        Pesgo1.PeGrid.Configure.ManualXAxisLine = (mCols - 1) / mCols
        Pesgo1.PeGrid.Configure.ManualYAxisLine = (mRows - 1) / mRows
        Pesgo1.PeGrid.Configure.ManualXAxisTick = Pesgo1.PeGrid.Configure.ManualXAxisLine
        Pesgo1.PeGrid.Configure.ManualYAxisTick = Pesgo1.PeGrid.Configure.ManualYAxisLine
        ' Added in Version 1.44 to fix end of unecessary axis line in contour
        Pesgo1.PeConfigure.BorderTypes = TABorder.DropShadow
        Pesgo1.PePlot.Allow.ContourColors = True
        Pesgo1.PePlot.Allow.ContourLines = True
        ' The plotting method is set by numeric value, and the Allow flags that follow switch off
        ' the other plot types.
        Pesgo1.PePlot.Method = CType(15, SGraphPlottingMethod)
        Pesgo1.PeLegend.Location = LegendLocation.Left
        Pesgo1.PeGrid.InFront = True

        Pesgo1.PeConfigure.PrepareImages = True
        Pesgo1.PeConfigure.CacheBmp = True
        ' A zoom style is set, but zooming itself is then disabled.
        Pesgo1.PeUserInterface.Allow.ZoomStyle = CType(1, ZoomStyle)
        Pesgo1.PeUserInterface.Allow.Zooming = AllowZooming.None
        Pesgo1.PePlot.Allow.Line = False
        Pesgo1.PePlot.Allow.Point = False
        Pesgo1.PePlot.Allow.Bar = False
        Pesgo1.PePlot.Allow.Area = False
        Pesgo1.PePlot.Allow.Spline = False
        Pesgo1.PePlot.Allow.PointsPlusLine = False
        Pesgo1.PePlot.Allow.PointsPlusSpline = False
        Pesgo1.PePlot.Allow.BestFitCurve = False
        Pesgo1.PePlot.Allow.BestFitLine = False
        Pesgo1.PePlot.Allow.Stick = False
        Pesgo1.PeString.MainTitle = ""
        Pesgo1.PeString.SubTitle = ""
        Pesgo1.PeGrid.Configure.AutoMinMaxPadding = 0
        Pesgo1.PeFont.FontSize = FontSize.Small
        Pesgo1.PeFont.Fixed = True

        ' disable all dialog boxes
        Pesgo1.PeUserInterface.Dialog.Axis = False
        Pesgo1.PeUserInterface.Dialog.Style = False
        Pesgo1.PeUserInterface.Dialog.Subsets = False
        Pesgo1.PeUserInterface.Scrollbar.ScrollingVertZoom = True
        Pesgo1.PeUserInterface.Scrollbar.ScrollingHorzZoom = True

        ' Recommend Text Shadows for OpenGL - light 3D controled by eyeballs
        ' enabled here for other graphing methods.
        Pesgo1.PeConfigure.TextShadows = CType(1, TextShadows)

        Pesgo1.PeFont.MainTitle.Bold = True
        Pesgo1.PeFont.SubTitle.Bold = True
        Pesgo1.PeFont.Label.Bold = True
        ' This replaces the Small size set earlier, so the chart ends up with Large text.
        Pesgo1.PeFont.FontSize = FontSize.Large
    End Sub
    ''' <summary>
    ''' Reloads data and palette into the chart that SetupContourPlot configured, without resetting
    ''' it or changing its layout, then rebuilds its image and repaints. It neither ReDims the
    ''' arrays nor recomputes mnQ. The steps up to the shades match SetupContourPlot, so a change to
    ''' those steps in one method needs the same change in the other.
    ''' </summary>
    Private Sub UpdateContourPlot()
        If Pesgo1 Is Nothing Then Exit Sub
        Dim tm As Short
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim Q As Integer
        Dim n As Double
        Dim ColorIncr As Double
        Dim pMaxdatavalue As Double = -9999999.9
        Dim pMindatavalue As Double = 9999999.9
        Pesgo1.PeData.NullDataValueX = -9999.0
        Pesgo1.PeData.NullDataValue = -9999.0
        For j = 0 To mRows - 1
            For i = 0 To mCols - 1
                Q = j * mCols + i
                mpMyXData(Q) = i
                ' The same mirrored row index is used here, so Z again flips the rows.
                mpMyZData(mnQ - 1 - Q) = j

                ' Fix 1.43N5 - eliminate Get2DData function
                ' get the "unscaled" data now (relative data)
                n = gUnscaledData(i, j)
                If n = -9999.0 Then

                    mpMyYData(Q) = Pesgo1.PeData.NullDataValue
                Else
                    mpMyYData(Q) = n
                    If mpMyYData(Q) > pMaxdatavalue Then pMaxdatavalue = mpMyYData(Q)
                    If mpMyYData(Q) < pMindatavalue Then pMindatavalue = mpMyYData(Q)
                End If
            Next i
        Next j
        Pesgo1.PeData.Subsets = mRows
        Pesgo1.PeData.Points = mCols
        Dim tnewdataRange As Double = pMaxdatavalue - pMindatavalue
        ' The same rescaling of color indexes onto the data range applies, as n * range / 37 +
        ' min.
        If Not mAutoScaleData Then
            For j = 0 To mRows - 1
                For i = 0 To mCols - 1
                    Q = j * mCols + i
                    n = gDataAsColors(i, j)
                    If chkInverter.Checked Then
                        n = MAX_COLOR_IDX - n
                    End If
                    If mpMyYData(Q) <> CSng(Pesgo1.PeData.NullDataValue) Then
                        n *= tnewdataRange
                        n /= 37
                        n += pMindatavalue
                        mpMyYData(Q) = n
                    End If
                Next i
            Next j
        End If
        ' Null cells become 0 and real zeros become 0.00001, so the two stay distinguishable.
        For i = 0 To mnQ
            If mpMyYData(i) = Pesgo1.PeData.NullDataValue Then
                mpMyYData(i) = 0
            Else
                If mpMyYData(i) = 0.0# Then
                    mpMyYData(i) = 0.00001
                End If
            End If
        Next i
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2135, mpMyXData, mnQ)
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2900, mpMyYData, mnQ)
        Gigasoft.ProEssentials.Api.PEvset(Pesgo1.PeSpecial.HObject, 2140, mpMyZData, mnQ)
        ' The contour interval is recomputed for the new range: (max - min + 1) / 68.
        ColorIncr = (pMaxdatavalue - pMindatavalue + 1) / 68
        Pesgo1.PeGrid.Configure.ManualZAxisLine = ColorIncr
        Dim pNewColorPal(100) As System.Drawing.Color
        If (PlotClrMode = 0) Then
            For tm = 0 To 69
                m = tm * 3 + 48
                Pesgo1.PeColor.SubsetColors(tm) = Color.FromArgb(m, m, m)
            Next tm
            If Not (chkInverter.Checked) Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        ElseIf (PlotClrMode = 1) Then
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(69 - tm) = Color.FromArgb(0, 0, 64 + tm * 18)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(69 - 7 - tm) = Color.FromArgb(tm * 18, tm * 18, 192 + tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(55 - tm) = Color.FromArgb(128 + tm * 9, 128 + tm * 9, 255)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(41 + 7 - tm) = Color.FromArgb(192, 192 + tm * 9, 255)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(41 - tm) = Color.FromArgb(192, 255, 255 - tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(27 + 7 - tm) = Color.FromArgb(192 + tm * 9, 255, 192)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(27 - tm) = Color.FromArgb(255, 255 - tm * 9, 192)
            Next tm

            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(13 + 7 - tm) = Color.FromArgb(255 - tm * 9, 192 - tm * 9, 192 - tm * 9)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(6 + 7 - tm) = Color.FromArgb(192, 128 - tm * 18, 128 - tm * 18)
            Next tm
            For tm = 0 To 6
                Pesgo1.PeColor.SubsetColors(6 - tm) = Color.FromArgb(192 - tm * 18, 0, 0)
            Next tm
            If chkInverter.Checked = True Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        ElseIf (PlotClrMode = 2) Then
            For tm = 0 To 69
                m = tm * 3 + 48
                Pesgo1.PeColor.SubsetColors(tm) = Color.FromArgb(192, m, 0)
            Next tm
            If Not (chkInverter.Checked) Then
                For tm = 0 To 69
                    pNewColorPal(69 - tm) = Pesgo1.PeColor.SubsetColors(tm)
                Next tm
                For tm = 0 To 69
                    Pesgo1.PeColor.SubsetColors(tm) = pNewColorPal(tm)
                Next tm
            End If
        End If
        For tm = 0 To 69
            Pesgo1.PeColor.SubsetShades(tm) = Color.FromArgb(48 + (tm * 3), 48 + (tm * 3), 48 + (tm * 3))
        Next tm


        ' The image is rebuilt after the new data and colors are in place, then Invalidate makes
        ' the control repaint with them.
        Pesgo1.PeFunction.ReinitializeResetImage()
        Pesgo1.Invalidate()
    End Sub

    ''' <summary>
    ''' The whole chart is rebuilt each time the contour view is chosen. Visibility is then swapped
    ''' so the chart replaces the grid in the same spot, and mContourPlotVisible records which view
    ''' is shown.
    ''' </summary>
    Private Sub mnu2DContour_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu2DContour.Click
        mnu2DGrid.Checked = False : mnu2DContour.Checked = True
        SetupContourPlot()
        Pesgo1.Visible = True
        Grid.Visible = False
        mContourPlotVisible = True
        StatusBar.Panels(2).Text = mnu2DContour.Text
    End Sub

    ''' <summary>
    ''' This only hides the chart; its data and settings stay as they were.
    ''' </summary>
    Private Sub mnu2DGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu2DGrid.Click
        mnu2DContour.Checked = False : mnu2DGrid.Checked = True
        Pesgo1.Visible = False
        Grid.Visible = True
        mContourPlotVisible = False
        StatusBar.Panels(2).Text = mnu2DGrid.Text
    End Sub

    ''' <summary>
    ''' Clicking StatusBarPanel2 toggles views by calling the menu handlers, which keep the menu
    ''' checks, visibility and panel text in step.
    ''' </summary>
    Private Sub StatusBar_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar.PanelClick
        If e.StatusBarPanel Is StatusBarPanel2 Then
            If mnu2DGrid.Checked Then
                mnu2DContour_Click(sender, e)
            Else
                mnu2DGrid_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub FindInitialScaleValues()
        '*********************************************************************************************************
        '*  Subroutine: Want to try and scale the grid values so that the user can see something right away.
        '*********************************************************************************************************
        '
        Dim ScaleVal As Integer
        ' The correction starts at the smallest reading and is shown in its text box even when the
        ' range check below exits early.
        mCorrection = mDataMinValue
        txtCorrection.Text = mCorrection.ToString
        ' A zero or negative range leaves the multiply/divide and add/subtract settings unchanged.
        If mDataRange <= 0 Then Exit Sub
        ' A range that fits within MAX_COLOR_IDX is stretched by a whole multiplier. Assigning the
        ' quotient to an Integer rounds it, so 2.6 becomes 3. If 3 times the range then exceeds
        ' MAX_COLOR_IDX, the next line lowers it to 2.
        If (MAX_COLOR_IDX / mDataRange >= 1) Then
            ScaleVal = MAX_COLOR_IDX / mDataRange
            If ScaleVal * mDataRange > MAX_COLOR_IDX Then ScaleVal -= 1
            mMultiplyDivide = True
            mMultiplyDivideVal = ScaleVal
        ElseIf (mDataRange / MAX_COLOR_IDX > 1) Then
            ScaleVal = mDataRange / MAX_COLOR_IDX
            mMultiplyDivide = False
            mMultiplyDivideVal = ScaleVal
        End If
        ' The button caption shows the chosen operation, while the slider and text box show the
        ' factor.
        If mMultiplyDivide = True Then
            btnMultiplyGrid.Text = "X"
        Else
            btnMultiplyGrid.Text = "/"
        End If
        Slider4.Value = mMultiplyDivideVal
        txtMultiply.Text = mMultiplyDivideVal.ToString

        ' The offset resets to add 0, so only the correction and factor shape the first view.
        mAddSubtractVal = 0
        mAddSubtract = True
        btnAddGrid.Text = "+"
        Slider1.Value = mAddSubtractVal
        txtAdd.Text = mAddSubtractVal.ToString
    End Sub
    Private Sub PulseOff(ByVal msecs As Long)
        '********************************************************************************************
        '* Subroutine: Turn off the voltage for msecs ms
        '********************************************************************************************
        SetExaminer5V(False)
        Delay_mS(msecs)
        ' The 5V line comes back only when auto reading is on or FrstTime_22PrbAuto_2SecOffPulse
        ' is set. Gain and mode are sent again from mGain and mMode either way.
        If mAutoRead Or FrstTime_22PrbAuto_2SecOffPulse Then SetExaminer5V(True)
        SetExaminerGain(mGain)
        SetExaminerMode(mMode)
    End Sub

    ''' <summary>
    ''' These are thin wrappers around SetExaminer5V and SetExaminer9V for switching each supply.
    ''' </summary>
    Private Sub TurnOff5V()
        SetExaminer5V(False)
    End Sub

    Private Sub TurnOn5V()
        SetExaminer5V(True)
    End Sub

    Private Sub TurnOff9V()
        SetExaminer9V(False)
    End Sub

    Private Sub TurnOn9V()
        SetExaminer9V(True)
    End Sub
    Private Sub AutoReadStop()
        '***************************************************************************************************
        '* Subroutine: Stop automatic reading and restore the trigger button.
        '***************************************************************************************************

        If btnTrigger.Text = MsgBtnStop Then
            ' The method acts only while the button shows the stop caption, so calling it after
            ' reading has stopped does nothing. The start caption depends on the collection mode,
            ' and COLLECT_MODE_22PRBAUTO also switches off the 5V line.
            Select Case mCollectionMode
                Case COLLECT_MODE_22PRBAUTO
                    btnTrigger.Text = MsgBtnStartx10
                    TurnOff5V()
                Case Else
                    btnTrigger.Text = MsgBtnStart
            End Select
            ' With mAutoRead cleared, PulseOff restores 5V only if FrstTime_22PrbAuto_2SecOffPulse
            ' is set.
            mAutoRead = False
            pbAutoRead.Visible = False
            ' The button's height and top are restored from the values saved in
            ' mSaveBtnTriggerHeight and mSaveBtnTriggerTop.
            btnTrigger.Height = mSaveBtnTriggerHeight
            btnTrigger.Top = mSaveBtnTriggerTop
            ' DoEvents processes pending messages so the button and progress bar repaint before
            ' the caller continues.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

End Class
