' Shows a 3-D surface of a 128 by 128 grid of global data in a ProEssentials chart (Pe3do1). The
' caller sets the public range, view and option fields, then calls RefreshPlot; the refresh button
' also calls it. RefreshPlot builds flat X, Y and Z arrays, optionally replaces the heights with
' color-index values, picks a palette, axis ranges and labels, and redraws. The constructor
' restores the polygon-border checkbox and sets the localized strings that RefreshPlot later uses
' as axis labels, and closing the form saves the checkbox. A timer fades the form in.
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel.ComponentResourceManager
Imports system.math

Public Class Three3D
    '*****************************************************************************
    'Three3D.vb
    '
    'This form displays 3-D version of all the Examiner resolution data
    '
    '*****************************************************************************

    Inherits Form

    ''' <summary>
    ''' State and Counter drive the fade-in timer: State 0 is the pause, 1 is the fade and 2 is
    ''' done. Counter counts the pause ticks.
    ''' </summary>
    Private State, Counter As Integer
    ''' <summary>
    ''' minrow through maxcol are inclusive bounds within the 0 to 127 grid that pick which cells
    ''' are plotted. RefreshPlot gets the subset count from the rows and the point count from the
    ''' columns.
    ''' </summary>
    Public minrow As Integer
    Public maxrow As Integer
    Public mincol As Integer
    Public maxcol As Integer
    ''' <summary>
    ''' The View bounds only set the manual X (column) and Z (row) axis ranges. Each upper bound is
    ''' raised by one because plotted coordinates are the grid index plus one.
    ''' </summary>
    Public ViewMinRow As Integer
    Public ViewMaxRow As Integer
    Public ViewMinCol As Integer
    Public ViewMaxCol As Integer
    Public ColorScale As Integer 'defines 3D color scale
    Public AutoRange As Boolean 'determines scaling option
    Public InvertColors As Boolean 'modifies sense of color scale
    ''' <summary>
    ''' CollectionMode and SweepDir only decide whether points or sweep lines go on the X axis.
    ''' </summary>
    Public CollectionMode As Integer
    Public SweepDir As Integer 'key to sense of sweep lines
    ''' <summary>
    ''' When False, RefreshPlot replaces each non-null height with its color index spread over the
    ''' data range.
    ''' </summary>
    Public AutoScaleColors As Boolean 'sets color scale or 3-D flat
    ''' <summary>
    ''' These strings are filled by SetLanguage and used as the Y, X and Z axis labels.
    ''' </summary>
    Private msgEXDATA As String
    Private msgPOINTS As String
    Private msgSWEEPLINES As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' If no stored value exists, the checkbox starts as False.
        optSurfacePolyBorders.Checked = SavedSettings.GetSetting("SurfacePolyBorder", False)
        ' This must run before any RefreshPlot call, because the axis labels come from the message
        ' strings it sets.
        SetLanguage(gLanguage)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        RefreshPlot()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Pe3do1.PeFunction.Dialog.Print(True, 0, 0)
    End Sub

    Private Sub Three3D_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ' Below 640 by 480 in either direction the chart keeps its previous bounds. Otherwise it
        ' fills the client area under the top 50 pixels.
        If Me.Width > 640 And Me.Height > 480 Then
            Pe3do1.Left = 0
            Pe3do1.Top = 50
            Pe3do1.Size = New System.Drawing.Size(ClientSize.Width, ClientSize.Height - 50)
        End If
    End Sub
    Private Sub Three3D_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves the checkbox so the next form opens with the same border choice.
        SavedSettings.PutSetting("SurfacePolyBorder", optSurfacePolyBorders.Checked)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart from gUnscaledData, and from gDataAsColors when AutoScaleColors is
    ''' False, using the current field values.
    ''' </summary>
    Public Sub RefreshPlot()
        Dim LevelInt As Integer
        Dim ManInterval As Double
        Dim ix As Short
        Dim iXVals() As Single
        Dim iYVals() As Single
        Dim iZVals() As Single
        Dim ReverseScaleColors(100) As Color
        Dim DataValue As Double
        Dim DataMaxValue As Double
        Dim DataMinValue As Double
        Dim iDataRow As Integer
        If Pe3do1 Is Nothing Then
            Exit Sub
        End If
        ' Reset clears every earlier property, so each call must reapply all settings below it.
        Pe3do1.PeFunction.Reset() 'Reset object for default properties.
        Pe3do1.PePlot.Method = Gigasoft.ProEssentials.Enums.ThreeDGraphPlottingMethod.Four
        ' -9999 is both the null marker inside gUnscaledData and the chart's null value, so null
        ' cells pass through unchanged.
        Pe3do1.PeData.NullDataValueX = -9999
        Pe3do1.PeData.NullDataValue = -9999
        Pe3do1.PeData.NullDataValueZ = -9999
        Dim iMinRow As Integer
        Dim iMaxRow As Integer
        Dim iMinCol As Integer
        Dim iMaxCol As Integer
        Dim iSubsets As Integer
        Dim iPoints As Integer
        iMinRow = minrow
        iMaxRow = maxrow
        ' For example, minrow 10 and maxrow 19 give 10 subsets; columns 0 to 127 give 128 points;
        ' the matrix size is then 1280. ReDim makes each array 1281 elements long, indices 0 to
        ' 1280.
        iSubsets = iMaxRow - iMinRow + 1
        iMinCol = mincol
        iMaxCol = maxcol
        iPoints = iMaxCol - iMinCol + 1
        Dim iMatrixSize As Integer
        iMatrixSize = iSubsets * iPoints
        Pe3do1.PeData.Subsets = iSubsets
        Pe3do1.PeData.Points = iPoints
        ReDim iXVals(iMatrixSize)
        ReDim iYVals(iMatrixSize)
        ReDim iZVals(iMatrixSize)
        Dim InRange As Boolean
        Dim SweepCtr As Integer
        Dim PointCtr As Integer
        InRange = False
        SweepCtr = 0
        PointCtr = 0
        ' These are sentinels: if every selected cell is null, min stays 9999999 and max stays
        ' -9999999, and those values reach the Y axis range.
        DataMaxValue = -9999999
        DataMinValue = 9999999
        For CollectionSweepLine = 0 To 127
            For CollectionPoint = 0 To 127
                InRange = False
                iDataRow = SweepCtr * iSubsets + PointCtr
                If (CollectionSweepLine >= iMinRow And CollectionSweepLine <= iMaxRow) _
                AndAlso (CollectionPoint >= iMinCol And CollectionPoint <= iMaxCol) Then
                    InRange = True
                    ' The plus one puts grid index 0 at coordinate 1, which is why the X and Z
                    ' manual maxima add one.
                    iXVals(iDataRow) = CollectionPoint + 1
                    iZVals(iDataRow) = CollectionSweepLine + 1
                    DataValue = gUnscaledData(CollectionPoint, CollectionSweepLine)
                    ' Null cells are left out of the min/max tracking, so they never widen the Y
                    ' range.
                    If DataValue = -9999 Then
                        iYVals(iDataRow) = Pe3do1.PeData.NullDataValue
                    Else
                        iYVals(iDataRow) = DataValue
                        If iYVals(iDataRow) > DataMaxValue Then
                            DataMaxValue = iYVals(iDataRow)
                        End If
                        If iYVals(iDataRow) < DataMinValue Then
                            DataMinValue = iYVals(iDataRow)
                        End If
                    End If
                End If
                If InRange Then
                    PointCtr = PointCtr + 1
                Else
                    ' An out-of-range cell writes null at the current index without advancing
                    ' PointCtr, so the next in-range cell overwrites that slot.
                    iYVals(iDataRow) = Pe3do1.PeData.NullDataValue
                End If
            Next
            ' InRange holds the state of point 127 only, so SweepCtr advances only for lines whose
            ' last point is in range.
            If InRange Then SweepCtr = SweepCtr + 1
        Next
        InRange = False
        SweepCtr = 0
        PointCtr = 0
        ' This second pass walks the grid with the same counters as the first, so it visits the
        ' same array slots.
        If AutoScaleColors = False Then
            Dim DataRange As Double
            ' For example, data from 10 to 84 gives a range of 74. Color index 0 maps to 10, index
            ' 37 maps to 84, and index 18.5 maps to 47.
            DataRange = DataMaxValue - DataMinValue
            For CollectionSweepLine = 0 To 127
                For CollectionPoint = 0 To 127
                    InRange = False
                    iDataRow = SweepCtr * iSubsets + PointCtr
                    If (CollectionSweepLine >= iMinRow And CollectionSweepLine <= iMaxRow) _
                    AndAlso (CollectionPoint >= iMinCol And CollectionPoint <= iMaxCol) Then
                        InRange = True
                        DataValue = gDataAsColors(CollectionPoint, CollectionSweepLine)
                        ' Inversion mirrors the index around MAX_COLOR_IDX before scaling, so high
                        ' indices plot low.
                        If InvertColors = True Then DataValue = MAX_COLOR_IDX - DataValue
                        ' Only slots the first pass left non-null are rescaled, so null cells stay
                        ' null.
                        If iYVals(iDataRow) <> Pe3do1.PeData.NullDataValue Then
                            DataValue = DataValue * DataRange
                            DataValue = DataValue / 37
                            DataValue = DataValue + DataMinValue
                            iYVals(iDataRow) = DataValue
                        End If
                    End If
                    If InRange Then
                        PointCtr = PointCtr + 1
                    End If
                Next CollectionPoint
                If InRange Then SweepCtr = SweepCtr + 1
            Next CollectionSweepLine
        End If
        ' The inclusive upper bound covers all iMatrixSize + 1 array elements. Nulls become 0, and
        ' a real value of exactly 0 is nudged to 0.00001 so it stays distinct from a cleared null.
        For CollectionPoint = 0 To iMatrixSize
            If iYVals(CollectionPoint) = Pe3do1.PeData.NullDataValue Then
                iYVals(CollectionPoint) = 0.0#
            ElseIf iYVals(CollectionPoint) = 0 Then
                iYVals(CollectionPoint) = 0.00001
            End If
        Next CollectionPoint
        ' Passes the X, Y and Z arrays to the chart by numeric property id, iMatrixSize elements
        ' each.
        Gigasoft.ProEssentials.Api.PEvset(Pe3do1.PeSpecial.HObject, 2135, iXVals, iMatrixSize)
        Gigasoft.ProEssentials.Api.PEvset(Pe3do1.PeSpecial.HObject, 2140, iYVals, iMatrixSize)
        Gigasoft.ProEssentials.Api.PEvset(Pe3do1.PeSpecial.HObject, 2900, iZVals, iMatrixSize)
        ' Sets the contour spacing. With data from 10 to 84, (74 + 1) / 68 gives about 1.10.
        ManInterval = ((DataMaxValue - DataMinValue) + 1) / 68
        Pe3do1.PePlot.Option.ManualContourLine = ManInterval

        Pe3do1.PeLegend.Location = Gigasoft.ProEssentials.Enums.LegendLocation.Left
        Pe3do1.PeLegend.ContourStyle = True

        If optSurfacePolyBorders.Checked = False Then
            Pe3do1.PePlot.Option.SurfacePolygonBorders = False
        Else
            Pe3do1.PePlot.Option.SurfacePolygonBorders = True
        End If
        Pe3do1.PePlot.Option.AddSkirts = False
        ' Scale 0 is a 70-step grey ramp from 48 to 255 (69 × 3 + 48). Unless inverted, it is
        ' reversed so index 0 holds the brightest grey.
        If ColorScale = 0 Then
            For ix = 0 To 69
                LevelInt = ix * 3 + 48
                Pe3do1.PeColor.SubsetColors(ix) = FromArgb(LevelInt, LevelInt, LevelInt)
            Next
            If InvertColors = False Then
                For ix = 0 To 69
                    ' The reversal goes through ReverseScaleColors because writing SubsetColors in
                    ' place would overwrite entries not yet read.
                    ReverseScaleColors(69 - ix) = Pe3do1.PeColor.SubsetColors(ix)
                Next
                For ix = 0 To 69
                    Pe3do1.PeColor.SubsetColors(ix) = ReverseScaleColors(ix)
                Next
            End If
        ElseIf ColorScale = 1 Then
            ' Scale 1 fills indices 69 down to 0 in ten bands of seven colors. It runs from dark
            ' blue at 69 through light blues, cyan, pale greens and yellows to dark red at 0.
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(69 - ix) = FromArgb(0, 0, 64 + ix * 18)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(62 - ix) = FromArgb(ix * 18, ix * 18, 192 + ix * 9)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(55 - ix) = FromArgb(128 + ix * 9, 128 + ix * 9, 255)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(48 - ix) = FromArgb(192, 192 + ix * 9, 255)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(41 - ix) = FromArgb(192, 255, 255 - ix * 9)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(34 - ix) = FromArgb(192 + ix * 9, 255, 192)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(27 - ix) = FromArgb(255, 255 - ix * 9, 192)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(20 - ix) = FromArgb(255 - ix * 9, 192 - ix * 9, 192 - ix * 9)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(13 - ix) = FromArgb(192, 128 - ix * 18, 128 - ix * 18)
            Next
            For ix = 0 To 6
                Pe3do1.PeColor.SubsetColors(6 - ix) = FromArgb(192 - ix * 18, 0, 0)
            Next
            ' Unlike scales 0 and 2, this scale is reversed only when InvertColors is True.
            If InvertColors = True Then
                For ix = 0 To 69
                    ReverseScaleColors(69 - ix) = Pe3do1.PeColor.SubsetColors(ix)
                Next
                For ix = 0 To 69
                    Pe3do1.PeColor.SubsetColors(ix) = ReverseScaleColors(ix)
                Next
            End If

        ElseIf ColorScale = 2 Then
            ' Scale 2 ramps green from 48 to 255 with fixed red 192 and no blue. Any other
            ' ColorScale value leaves the default subset colors from Reset.
            For ix = 0 To 69
                LevelInt = ix * 3 + 48
                Pe3do1.PeColor.SubsetColors(ix) = FromArgb(192, LevelInt, 0)
            Next
            If InvertColors = False Then
                For ix = 0 To 69
                    ReverseScaleColors(69 - ix) = Pe3do1.PeColor.SubsetColors(ix)
                Next
                For ix = 0 To 69
                    Pe3do1.PeColor.SubsetColors(ix) = ReverseScaleColors(ix)
                Next
            End If
        End If
        ' Shades always use the same 70-step grey ramp, whatever color scale is chosen.
        For ix = 0 To 69
            Pe3do1.PeColor.SubsetShades(ix) = FromArgb(48 + ix * 3, 48 + ix * 3, 48 + ix * 3)
        Next

        Pe3do1.PeGrid.Configure.ManualScaleControlX = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        ' Both the X and Z maxima add one to match the plus-one offset given to the plotted
        ' coordinates.
        Pe3do1.PeGrid.Configure.ManualMinX = Me.ViewMinCol
        Pe3do1.PeGrid.Configure.ManualMaxX = Me.ViewMaxCol + 1
        Pe3do1.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        ' The Y axis follows the tracked data range, which is also correct after color rescaling,
        ' since that pass maps into the same range.
        Pe3do1.PeGrid.Configure.ManualMinY = DataMinValue
        Pe3do1.PeGrid.Configure.ManualMaxY = DataMaxValue
        Pe3do1.PeGrid.Configure.ManualScaleControlZ = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        Pe3do1.PeGrid.Configure.ManualMinZ = Me.ViewMinRow
        Pe3do1.PeGrid.Configure.ManualMaxZ = Me.ViewMaxRow + 1
        Pe3do1.PeFont.Fixed = True
        Pe3do1.PeColor.BitmapGradientMode = True
        Pe3do1.PeColor.QuickStyle = Gigasoft.ProEssentials.Enums.QuickStyle.LightShadow
        Pe3do1.PeString.MainTitle = gFileName
        Pe3do1.PeString.SubTitle = ""
        Pe3do1.PeString.YAxisLabel = msgEXDATA
        ' Horizontal sweeps put points on X and sweep lines on Z. Vertical and unknown directions
        ' swap the two.
        If CollectionMode = COLLECT_MODE_22PRBAUTO Then
            Select Case SweepDir
                Case _22PRBAUTO_SWEEPDIR_RIGHT, _22PRBAUTO_SWEEPDIR_LEFT
                    Pe3do1.PeString.XAxisLabel = msgPOINTS
                    Pe3do1.PeString.ZAxisLabel = msgSWEEPLINES
                Case _22PRBAUTO_SWEEPDIR_DOWN, _22PRBAUTO_SWEEPDIR_UP
                    Pe3do1.PeString.XAxisLabel = msgSWEEPLINES
                    Pe3do1.PeString.ZAxisLabel = msgPOINTS
                ' An unlisted direction gets the same labels as a vertical sweep.
                Case Else
                    Pe3do1.PeString.XAxisLabel = msgSWEEPLINES
                    Pe3do1.PeString.ZAxisLabel = msgPOINTS
            End Select
        Else
            Select Case SweepDir
                Case SWEEP_LFT_RT_TP_BTM, SWEEP_RT_LFT_BTM_TP, SWEEP_RT_LFT_TP_BTM, SWEEP_LFT_RT_BTM_TP
                    Pe3do1.PeString.XAxisLabel = msgPOINTS
                    Pe3do1.PeString.ZAxisLabel = msgSWEEPLINES
                Case SWEEP_TP_BTM_RT_LFT, SWEEP_BTM_TP_LFT_RT, SWEEP_BTM_TP_RT_LFT, SWEEP_TP_BTM_LFT_RT
                    Pe3do1.PeString.XAxisLabel = msgSWEEPLINES
                    Pe3do1.PeString.ZAxisLabel = msgPOINTS
                Case Else
                    Pe3do1.PeString.XAxisLabel = msgSWEEPLINES
                    Pe3do1.PeString.ZAxisLabel = msgPOINTS
            End Select
        End If
        Pe3do1.PeColor.XZBackColor = Empty
        Pe3do1.PeColor.YBackColor = Empty
        Pe3do1.PeUserInterface.Scrollbar.ViewingHeight = 20
        Pe3do1.PeUserInterface.Scrollbar.DegreeOfRotation = 295
        Pe3do1.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium
        Pe3do1.PeConfigure.PrepareImages = True
        Pe3do1.PeConfigure.CacheBmp = True
        Pe3do1.PeUserInterface.Allow.FocalRect = False
        Pe3do1.PePlot.Option.RotationDetail = Gigasoft.ProEssentials.Enums.RotationDetail.FullDetail
        Pe3do1.PePlot.Option.ShadingStyle = Gigasoft.ProEssentials.Enums.ShadingStyle.White

        Pe3do1.PeColor.SubsetColors(32000) = FromArgb(198, 0, 0)
        Pe3do1.PeColor.SubsetColors(32001) = FromArgb(0, 148, 0)
        Pe3do1.PeConfigure.ImageAdjustLeft = 200
        Pe3do1.PeConfigure.ImageAdjustRight = 200
        Pe3do1.PeConfigure.ImageAdjustBottom = 200
        Pe3do1.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.BoldText
        Pe3do1.PeFont.MainTitle.Bold = True
        Pe3do1.PeFont.SubTitle.Bold = True
        Pe3do1.PeFont.Label.Bold = True

        Pe3do1.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Large
        ' Reinitialize applies all properties above; the image is then rebuilt and the control
        ' invalidated so the new plot repaints.
        Pe3do1.PeFunction.Reinitialize()
        Delay_mS(10)
        Pe3do1.PeFunction.ResetImage(0, 0)
        Pe3do1.Invalidate()
    End Sub
    ''' <summary>
    ''' Waits two ticks, then raises Opacity by 0.08 per tick until it reaches 1 and stops the
    ''' timer.
    ''' </summary>
    Private Sub tmrFadeIn_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFadeIn.Tick

        Const MaxOpacity As Double = 1

        If State = 0 Then ' pause after start

            Counter = Counter + 1
            If Counter = 2 Then
                Counter = 0
                State = 1
            End If

        End If

        If State = 1 Then

            Opacity = Opacity + 0.08

            If Opacity >= MaxOpacity Then
                State = 2
                tmrFadeIn.Stop()
            End If
        End If

        ' DoEvents lets pending paint messages run so each opacity step shows.
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Sets the form, checkbox and button captions and the axis-label strings for the given
    ''' language. Any unrecognized language falls back to English.
    ''' </summary>
    Private Sub SetLanguage(ByVal Language As Integer)

        Select Case Language

            Case LANGUAGE_GREEK
                Me.Text = "Τρισδιάστατη παράσταση του EXAMINER"
                optSurfacePolyBorders.Text = "Επιφάνεια  πολυγώνων"
                cmdRefresh.Text = "ΑΝΑΝΕΩΣΗ"
                cmdPrint.Text = "ΕΚΤΥΠΩΣΗ"
                msgEXDATA = "EXAMINER DATA"
                msgPOINTS = "POINTS"
                msgSWEEPLINES = "SWEEP LINES"

            Case LANGUAGE_TURKISH
                Me.Text = "EXAMINER 3D Goruntu"
                optSurfacePolyBorders.Text = "Yuzey cokgen sinir cizgileri"
                cmdRefresh.Text = "Yenile"
                cmdPrint.Text = "Baski"
                msgEXDATA = "EXAMINER DATA"
                msgPOINTS = "SUTUNLAR"
                msgSWEEPLINES = "SATIRLAR"

            Case Else
                Me.Text = "EXAMINER 3D Plot"
                optSurfacePolyBorders.Text = "Surface Polygon borders"
                cmdRefresh.Text = "REFRESH"
                cmdPrint.Text = "PRINT"
                msgEXDATA = "EXAMINER DATA"
                msgPOINTS = "POINTS"
                msgSWEEPLINES = "SWEEP LINES"
        End Select
    End Sub
End Class
