' Stand-in for the MSFlexGrid ActiveX control (MSFlexGridLib and AxMSFlexGridLib), which
' can't be had here. A small working grid: it holds and draws the cells, keeps the current
' cell and the selection, and raises ClickEvent and DblClick for the cell under the mouse.
' Sizes are in twips, 15 to a pixel.
Imports System.ComponentModel

Namespace MSFlexGridLib

    Public Enum FocusRectSettings
        flexFocusHeavy = 2
    End Enum

    Public Enum AllowUserResizeSettings
        flexResizeNone = 0
    End Enum

    Public Enum AlignmentSettings
        flexAlignCenterCenter = 4
    End Enum

End Namespace

Namespace AxMSFlexGridLib

    Public Class AxMSFlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private Class Cell
            Public Text As String = ""
            Public BackColor As Color = Color.White
            Public ForeColor As Color = Color.Black
            Public Alignment As Integer
        End Class

        Private mCells(,) As Cell
        Private mRowHeights() As Integer
        Private mColWidths() As Integer
        Private mRow, mCol, mRowSel, mColSel As Integer
        Private mGridColor As Color = Color.Black

        Public Event ClickEvent As EventHandler
        Public Event DblClick As EventHandler

        Public Property OcxState As AxHost.State
        ''' <summary>
        ''' FixedRows and FixedCols are only stored in this stub, which draws and selects every row
        ''' and column alike. The MSFlexGrid paints its fixed rows and columns in BackColorFixed and
        ''' does not make them the current cell on a click.
        ''' </summary>
        Public Property FixedRows As Integer
        Public Property FixedCols As Integer
        Public Property RowHeightMin As Integer
        ''' <summary>
        ''' AllowUserResizing and FocusRect are only stored in this stub. OnPaint always draws the
        ''' same dotted focus rectangle and nothing can be resized, unlike the MSFlexGrid, which
        ''' draws the focus by FocusRect and lets borders be dragged when resizing is allowed.
        ''' </summary>
        Public Property AllowUserResizing As MSFlexGridLib.AllowUserResizeSettings
        Public Property FocusRect As MSFlexGridLib.FocusRectSettings

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            ResizeCells(2, 2)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Cells, heights and widths that still fit are kept.
        Private Sub ResizeCells(ByVal rows As Integer, ByVal cols As Integer)
            Dim cells(rows - 1, cols - 1) As Cell
            Dim heights(rows - 1) As Integer
            Dim widths(cols - 1) As Integer
            Dim r, c As Integer
            For r = 0 To rows - 1
                heights(r) = If(mRowHeights IsNot Nothing AndAlso r < mRowHeights.Length, mRowHeights(r), 240)
                For c = 0 To cols - 1
                    If mCells IsNot Nothing AndAlso r <= mCells.GetUpperBound(0) AndAlso c <= mCells.GetUpperBound(1) Then
                        cells(r, c) = mCells(r, c)
                    Else
                        cells(r, c) = New Cell
                    End If
                Next
            Next
            For c = 0 To cols - 1
                widths(c) = If(mColWidths IsNot Nothing AndAlso c < mColWidths.Length, mColWidths(c), 960)
            Next
            mCells = cells
            mRowHeights = heights
            mColWidths = widths
            mRow = Math.Min(mRow, rows - 1) : mRowSel = mRow
            mCol = Math.Min(mCol, cols - 1) : mColSel = mCol
            Invalidate()
        End Sub

        Public Property Rows As Integer
            Get
                Return mRowHeights.Length
            End Get
            Set(ByVal value As Integer)
                ResizeCells(value, mColWidths.Length)
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mColWidths.Length
            End Get
            Set(ByVal value As Integer)
                ResizeCells(mRowHeights.Length, value)
            End Set
        End Property

        ' Setting the current cell also collapses the selection onto it.
        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                mRow = value : mRowSel = value
                Invalidate()
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(ByVal value As Integer)
                mCol = value : mColSel = value
                Invalidate()
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return mRowSel
            End Get
            Set(ByVal value As Integer)
                mRowSel = value
                Invalidate()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return mColSel
            End Get
            Set(ByVal value As Integer)
                mColSel = value
                Invalidate()
            End Set
        End Property

        Public Property RowHeight(ByVal index As Integer) As Integer
            Get
                Return mRowHeights(index)
            End Get
            Set(ByVal value As Integer)
                mRowHeights(index) = value
                Invalidate()
            End Set
        End Property

        Public Property ColWidth(ByVal index As Integer) As Integer
            Get
                Return mColWidths(index)
            End Get
            Set(ByVal value As Integer)
                mColWidths(index) = value
                Invalidate()
            End Set
        End Property

        ' The text of the current cell.
        Public Overrides Property Text As String
            Get
                Return mCells(mRow, mCol).Text
            End Get
            Set(ByVal value As String)
                mCells(mRow, mCol).Text = value
                Invalidate()
            End Set
        End Property

        Public Property CellBackColor As Color
            Get
                Return mCells(mRow, mCol).BackColor
            End Get
            Set(ByVal value As Color)
                mCells(mRow, mCol).BackColor = value
                Invalidate()
            End Set
        End Property

        Public Property CellForeColor As Color
            Get
                Return mCells(mRow, mCol).ForeColor
            End Get
            Set(ByVal value As Color)
                mCells(mRow, mCol).ForeColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The alignment is stored, but OnPaint always centres the text, unlike the MSFlexGrid,
        ''' which aligns each cell's text by its CellAlignment.
        ''' </summary>
        Public Property CellAlignment As Integer
            Get
                Return mCells(mRow, mCol).Alignment
            End Get
            Set(ByVal value As Integer)
                mCells(mRow, mCol).Alignment = value
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return mGridColor
            End Get
            Set(ByVal value As Color)
                mGridColor = value
                Invalidate()
            End Set
        End Property

        Private Function CellBounds(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Dim x, y, i As Integer
            For i = 0 To c - 1
                x += mColWidths(i) \ 15
            Next
            For i = 0 To r - 1
                y += mRowHeights(i) \ 15
            Next
            Return New Rectangle(x, y, mColWidths(c) \ 15, mRowHeights(r) \ 15)
        End Function

        Private Function CellAt(ByVal p As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            For r = 0 To Rows - 1
                For c = 0 To Cols - 1
                    If CellBounds(r, c).Contains(p) Then Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>
        ''' This stub has no scroll bars, and cells past the client area are clipped, unlike the
        ''' MSFlexGrid, which scrolls to them.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim r, c As Integer
            e.Graphics.Clear(Color.Gray)
            Using pen As New Pen(mGridColor)
                For r = 0 To Rows - 1
                    For c = 0 To Cols - 1
                        Dim b As Rectangle = CellBounds(r, c)
                        Using back As New SolidBrush(mCells(r, c).BackColor)
                            e.Graphics.FillRectangle(back, b)
                        End Using
                        TextRenderer.DrawText(e.Graphics, mCells(r, c).Text, Font, b, mCells(r, c).ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                        e.Graphics.DrawRectangle(pen, b)
                    Next
                Next
            End Using
            Dim sel As Rectangle = Rectangle.Union(CellBounds(mRow, mCol), CellBounds(mRowSel, mColSel))
            ControlPaint.DrawFocusRectangle(e.Graphics, sel)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim r, c As Integer
            Focus()
            If CellAt(e.Location, r, c) Then
                Row = r
                Col = c
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ' A drag with the left button held selects the range from the current cell.
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            Dim r, c As Integer
            If e.Button = MouseButtons.Left AndAlso CellAt(e.Location, r, c) Then
                RowSel = r
                ColSel = c
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, e)
        End Sub

    End Class

End Namespace
