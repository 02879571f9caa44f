' Stand-in for the Gigasoft ProEssentials charting controls (Pesgo, Pe3do), a Windows
' renderer that can't be had here. It keeps what the code hands it (the PEvset arrays,
' colours, titles, scale settings) so it can be read back, and paints the points plainly.
Imports System.Collections.Generic
Imports Gigasoft.ProEssentials.Enums

Namespace Gigasoft.ProEssentials.Enums

    Public Enum ManualScaleControl
        None
        MinMax
    End Enum

    Public Enum ShowAxis
        All
        None
    End Enum

    Public Enum GridLineControl
        Both
        None
    End Enum

    Public Enum TABorder
        DropShadow
    End Enum

    Public Enum SGraphPlottingMethod
        Point
    End Enum

    Public Enum ThreeDGraphPlottingMethod
        Four
    End Enum

    Public Enum LegendLocation
        Left
    End Enum

    Public Enum ZoomStyle
        Ro2Not
    End Enum

    Public Enum AllowZooming
        None
    End Enum

    Public Enum TextShadows
        BoldText
    End Enum

    Public Enum FontSize
        Large
        Medium
        Small
    End Enum

    Public Enum QuickStyle
        LightShadow
    End Enum

    Public Enum RotationDetail
        FullDetail
    End Enum

    Public Enum ShadingStyle
        White
    End Enum

End Namespace

Namespace Gigasoft.ProEssentials

    Public Class Api
        Friend Shared Charts As New Dictionary(Of Integer, PeChart)

        ' Keeps a copy of the first count values under the property number.
        Public Shared Function PEvset(ByVal hObject As Integer, ByVal nProperty As Integer, ByVal data As Single(), ByVal count As Integer) As Integer
            Dim values(count - 1) As Single
            Array.Copy(data, values, count)
            Charts(hObject).VsetData(nProperty) = values
            Charts(hObject).Invalidate()
            Return 1
        End Function
    End Class

    Public Class ColorList
        Private mColors As New Dictionary(Of Integer, Color)

        Default Public Property Item(ByVal index As Integer) As Color
            Get
                If mColors.ContainsKey(index) Then Return mColors(index)
                Return Color.Empty
            End Get
            Set(ByVal value As Color)
                mColors(index) = value
            End Set
        End Property
    End Class

    Public Class PeColorSettings
        Public Property Desk As Color = Color.Gray
        Public Property GraphBackground As Color = Color.Black
        Public Property GraphForeground As Color = Color.LightGray
        Public Property XZBackColor As Color
        Public Property YBackColor As Color
        Public Property BitmapGradientMode As Boolean
        Public Property QuickStyle As QuickStyle
        Public ReadOnly Property SubsetColors As New ColorList
        Public ReadOnly Property SubsetShades As New ColorList
    End Class

    Public Class PeConfigureSettings
        Public Property BorderTypes As TABorder
        Public Property CacheBmp As Boolean
        Public Property PrepareImages As Boolean
        Public Property TextShadows As TextShadows
        Public Property ImageAdjustLeft As Integer
        Public Property ImageAdjustRight As Integer
        Public Property ImageAdjustBottom As Integer
    End Class

    Public Class PeDataSettings
        Public Property NullDataValue As Double
        Public Property NullDataValueX As Double
        Public Property NullDataValueZ As Double
        Public Property Subsets As Integer
        Public Property Points As Integer
    End Class

    Public Class PeFontStyle
        Public Property Bold As Boolean
    End Class

    Public Class PeFontSettings
        Public Property Fixed As Boolean
        Public Property FontSize As FontSize
        Public ReadOnly Property Label As New PeFontStyle
        Public ReadOnly Property MainTitle As New PeFontStyle
        Public ReadOnly Property SubTitle As New PeFontStyle
    End Class

    Public Class PeDialogFunctions
        Public Function Print(ByVal defaults As Boolean, ByVal width As Integer, ByVal height As Integer) As Boolean
            ' Shows no dialog and prints nothing, always returning False, whereas ProEssentials
            ' prints the chart through this call.
            Return False
        End Function
    End Class

    Public Class PeFunctions
        Private mChart As PeChart

        Friend Sub New(ByVal chart As PeChart)
            mChart = chart
        End Sub

        Public ReadOnly Property Dialog As New PeDialogFunctions

        Public Sub Reset()
        End Sub

        Public Sub Reinitialize()
            mChart.Invalidate()
        End Sub

        Public Sub ResetImage(ByVal width As Integer, ByVal height As Integer)
            mChart.Invalidate()
        End Sub

        Public Sub ReinitializeResetImage()
            mChart.Invalidate()
        End Sub
    End Class

    Public Class PeGridConfigure
        Public Property ManualScaleControlX As ManualScaleControl
        Public Property ManualScaleControlY As ManualScaleControl
        Public Property ManualScaleControlZ As ManualScaleControl
        Public Property ManualMinX As Double
        Public Property ManualMaxX As Double
        Public Property ManualMinY As Double
        Public Property ManualMaxY As Double
        Public Property ManualMinZ As Double
        Public Property ManualMaxZ As Double
        Public Property ManualXAxisLine As Double
        Public Property ManualYAxisLine As Double
        Public Property ManualZAxisLine As Double
        Public Property ManualXAxisTick As Double
        Public Property ManualYAxisTick As Double
        Public Property ManualXAxisTicknLine As Boolean
        Public Property ManualYAxisTicknLine As Boolean
        Public Property AutoMinMaxPadding As Integer
    End Class

    Public Class PeGridOption
        Public Property ShowXAxis As ShowAxis
        Public Property ShowYAxis As ShowAxis
    End Class

    Public Class PeGridSettings
        Public ReadOnly Property Configure As New PeGridConfigure
        Public ReadOnly Property [Option] As New PeGridOption
        Public Property InFront As Boolean
        Public Property LineControl As GridLineControl
    End Class

    Public Class PeLegendSettings
        Public Property ContourStyle As Boolean
        Public Property Location As LegendLocation
        Public Property Show As Boolean
    End Class

    Public Class PePlotAllow
        Public Property Area As Boolean
        Public Property Bar As Boolean
        Public Property BestFitCurve As Boolean
        Public Property BestFitLine As Boolean
        Public Property ContourColors As Boolean
        Public Property ContourLines As Boolean
        Public Property Line As Boolean
        Public Property Point As Boolean
        Public Property PointsPlusLine As Boolean
        Public Property PointsPlusSpline As Boolean
        Public Property Spline As Boolean
        Public Property Stick As Boolean
    End Class

    Public Class PePlotOption
        Public Property GraphDataLabels As Boolean
        Public Property ManualContourLine As Double
        Public Property SurfacePolygonBorders As Boolean
        Public Property AddSkirts As Boolean
        Public Property RotationDetail As RotationDetail
        Public Property ShadingStyle As ShadingStyle
    End Class

    Public Class SGraphPlot
        Public Property Method As SGraphPlottingMethod
        Public ReadOnly Property Allow As New PePlotAllow
        Public ReadOnly Property [Option] As New PePlotOption
    End Class

    Public Class ThreeDPlot
        Public Property Method As ThreeDGraphPlottingMethod
        Public ReadOnly Property [Option] As New PePlotOption
    End Class

    Public Class PeSpecialSettings
        Public Property HObject As Integer
    End Class

    Public Class PeStringSettings
        Public Property MainTitle As String = ""
        Public Property SubTitle As String = ""
        Public Property XAxisLabel As String = ""
        Public Property YAxisLabel As String = ""
        Public Property ZAxisLabel As String = ""
    End Class

    Public Class PeUserInterfaceAllow
        Public Property ZoomStyle As ZoomStyle
        Public Property Zooming As AllowZooming
        Public Property FocalRect As Boolean
    End Class

    Public Class PeUserInterfaceDialog
        Public Property Axis As Boolean
        Public Property Style As Boolean
        Public Property Subsets As Boolean
    End Class

    Public Class PeUserInterfaceScrollbar
        Public Property ScrollingHorzZoom As Boolean
        Public Property ScrollingVertZoom As Boolean
        Public Property ViewingHeight As Integer
        Public Property DegreeOfRotation As Integer
    End Class

    Public Class PeUserInterfaceSettings
        Public ReadOnly Property Allow As New PeUserInterfaceAllow
        Public ReadOnly Property Dialog As New PeUserInterfaceDialog
        Public ReadOnly Property Scrollbar As New PeUserInterfaceScrollbar
    End Class

    ' What both charts share. The property numbers of the X, Y and Z arrays are 2135, 2140
    ' and 2900; each chart says which of them holds the row, the column and the value.
    Public MustInherit Class PeChart
        Inherits Control

        Private Shared mNextHandle As Integer = 1
        Private mColumnProperty, mRowProperty, mValueProperty As Integer

        Public ReadOnly Property VsetData As New Dictionary(Of Integer, Single())
        Public ReadOnly Property PeColor As New PeColorSettings
        Public ReadOnly Property PeConfigure As New PeConfigureSettings
        Public ReadOnly Property PeData As New PeDataSettings
        Public ReadOnly Property PeFont As New PeFontSettings
        Public ReadOnly Property PeFunction As PeFunctions
        Public ReadOnly Property PeGrid As New PeGridSettings
        Public ReadOnly Property PeLegend As New PeLegendSettings
        Public ReadOnly Property PeSpecial As New PeSpecialSettings
        Public ReadOnly Property PeString As New PeStringSettings
        Public ReadOnly Property PeUserInterface As New PeUserInterfaceSettings

        Protected Sub New(ByVal columnProperty As Integer, ByVal rowProperty As Integer, ByVal valueProperty As Integer)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            mColumnProperty = columnProperty
            mRowProperty = rowProperty
            mValueProperty = valueProperty
            PeFunction = New PeFunctions(Me)
            PeSpecial.HObject = mNextHandle
            mNextHandle += 1
            Api.Charts(PeSpecial.HObject) = Me
        End Sub

        ' Each point is a square at its column and row, in the subset colour its value falls on.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(PeColor.GraphBackground)
            TextRenderer.DrawText(e.Graphics, PeString.MainTitle, Font, New Point(4, 4), Color.White)
            If Not (VsetData.ContainsKey(mColumnProperty) And VsetData.ContainsKey(mRowProperty) And VsetData.ContainsKey(mValueProperty)) Then Exit Sub
            Dim cols() As Single = VsetData(mColumnProperty)
            Dim rows() As Single = VsetData(mRowProperty)
            Dim values() As Single = VsetData(mValueProperty)
            Dim i As Integer
            Dim minCol, maxCol, minRow, maxRow, minValue, maxValue As Single
            minCol = Single.MaxValue : maxCol = Single.MinValue : minRow = Single.MaxValue : maxRow = Single.MinValue
            minValue = Single.MaxValue : maxValue = Single.MinValue
            For i = 0 To values.Length - 1
                minCol = Math.Min(minCol, cols(i)) : maxCol = Math.Max(maxCol, cols(i))
                minRow = Math.Min(minRow, rows(i)) : maxRow = Math.Max(maxRow, rows(i))
                minValue = Math.Min(minValue, values(i)) : maxValue = Math.Max(maxValue, values(i))
            Next
            ' The points fill the chart over the range they span, the row axis growing upwards.
            Dim w As Single = Width / (maxCol - minCol + 1)
            Dim h As Single = Height / (maxRow - minRow + 1)
            For i = 0 To values.Length - 1
                Dim index As Integer = If(maxValue > minValue, CInt(69 * (values(i) - minValue) / (maxValue - minValue)), 0)
                Using b As New SolidBrush(If(PeColor.SubsetColors(index).IsEmpty, Color.Gray, PeColor.SubsetColors(index)))
                    e.Graphics.FillRectangle(b, (cols(i) - minCol) * w, (maxRow - rows(i)) * h, w, h)
                End Using
            Next
        End Sub
    End Class

    ' The 2D scientific graph: X is the column, Y the row and Z the contour value.
    Public Class Pesgo
        Inherits PeChart

        Public ReadOnly Property PePlot As New SGraphPlot

        Public Sub New()
            MyBase.New(2135, 2140, 2900)
        End Sub
    End Class

    ' The 3D graph: X is the column, Z the row and Y the value.
    Public Class Pe3do
        Inherits PeChart

        Public ReadOnly Property PePlot As New ThreeDPlot

        Public Sub New()
            MyBase.New(2135, 2900, 2140)
        End Sub
    End Class

End Namespace
