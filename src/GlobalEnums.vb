' The values gLanguage holds.
Friend Enum LANGUAGE_TYPES
    ''' <summary>
    ''' Numbering starts at 1, so a variable of this type left at its default of 0 matches none of
    ''' the three languages.
    ''' </summary>
    ENGLISH = 1
    GREEK = 2
    TURKISH = 3
End Enum

Friend Structure ExaminerCellProperties
    Dim AbsLoc As Integer
    Dim Sweep As Integer
    Dim Point As Integer
End Structure

''' <summary>
''' Most settings are plain Integer codes with no enum behind them, so any value fits and none is
''' range-checked here.
''' </summary>
Friend Structure MainWindowProperties

    Dim Mode As Integer
    Dim Gain As Integer
    Dim ContourPlotVisible As Boolean
    Dim Rows As Integer
    Dim Cols As Integer
    Dim Correction As Integer
    Dim PlotClrMode As Integer
    Dim CollectionMode As Integer
    Dim Interval As Integer
    Dim SweepDir As Integer
    Dim ShowGridLines As Boolean
    Dim Invert As Boolean
    Dim AbsVal As Boolean
    Dim ShowNumbers As Boolean
    Dim AutoScaleData As Boolean
    Dim AddSubtractVal As Integer
    Dim AddSubtract As Boolean
    Dim MultiplyDivideVal As Integer
    Dim MultiplyDivide As Boolean
    Dim TxRxSpacing As Integer

End Structure
