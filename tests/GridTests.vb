Imports System.IO

''' <summary>
''' The grid, its files and its views, with no instrument connected.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class GridTests

    ''' <summary>
    ''' A fresh main window for each test: SetUp starts it after clearing saved settings, and
    ''' TearDown closes it, so no window state passes from one test to the next.
    ''' </summary>
    Private mWin As MainWin

    ' A version 2 data file as SaveToFile writes it, with these data rows and header values.
    Private Function WriteV2(ByVal name As String, ByVal rows() As String, ByVal ParamArray header() As String) As String
        ' Defaults for every header key; Rows counts the data rows and Cols counts the
        ' comma-separated fields of the first row, so {"10,-9999,30", "-9999,20,40"} gives Rows=2
        ' and Cols=3. The SaveAs test expects a saved file to have Rows on its fifth line and
        ' Data= on its twenty-second, which is where these keys fall after the signature line.
        Dim values As New Dictionary(Of String, String) From {
            {"Mode", "0"}, {"Gain", "0"}, {"ContourPlotVisible", "False"}, {"Rows", rows.Length.ToString},
            {"Cols", rows(0).Split(","c).Length.ToString}, {"Correction", "0"}, {"PlotClrMode", "0"},
            {"CollectionMode", "1"}, {"Interval", "2"}, {"SweepDir", "0"}, {"GridLines", "False"},
            {"Inverter", "False"}, {"Abs", "False"}, {"ShowNumbers", "False"}, {"AutoScaleData", "True"},
            {"AddSubtract", "True"}, {"AddSubtractVal", "0"}, {"MultiplyDivide", "True"},
            {"MultiplyDivideVal", "1"}, {"TxRxSpacing", "1"}, {"Data", ""}}
        ' Each extra argument is "Key=Value". It replaces a default, as "Rows=60" overrides the
        ' counted 1, or adds a new key. Only the text between the first and second "=" is kept as
        ' the value.
        For Each h As String In header
            values(h.Split("="c)(0)) = h.Split("="c)(1)
        Next
        ' The signature line. Saved files are expected to start with the same "Examiner Data File
        ' V2 " prefix.
        Dim lines As New List(Of String) From {"Examiner Data File V2 15122026 10:00:00"}
        lines.AddRange(values.Select(Function(kv) kv.Key & "=" & kv.Value))
        lines.AddRange(rows)
        ' The file is written relative to the current directory, and the full path is returned for
        ' the open dialog to pick.
        File.WriteAllLines(name, lines)
        Return Path.GetFullPath(name)
    End Function

    Private Sub Open(ByVal fileName As String)
        ' Clicks the Open menu item and hands WhileModal a ChooseFile step for the OpenGraph
        ' dialog. Every test uses this pattern to get past a modal step.
        WhileModal(Sub() mWin.mnuOpen.PerformClick(), ChooseFile(mWin.OpenGraph, fileName))
    End Sub

    Private Function CellBack(ByVal row As Integer, ByVal col As Integer) As Color
        ' The back colour is read by moving the grid's current cell. Calling this changes Grid.Row
        ' and Grid.Col, so any check of the current cell must come before it.
        mWin.Grid.Row = row
        mWin.Grid.Col = col
        Return mWin.Grid.CellBackColor
    End Function

    <SetUp>
    Public Sub SetUp()
        ' Settings are cleared before the window starts, so Rows, Cols, Language or
        ' SurfacePolyBorder stored by an earlier test cannot change this one.
        ClearSavedSettings()
        mWin = StartMainWindow()
    End Sub

    <TearDown>
    Public Sub TearDown()
        CloseMainWindow(mWin)
    End Sub

    ''' <summary>
    ''' With no instrument, the default grid is 10 by 15 and is numbered as a serpentine. Row 0 runs
    ''' from 1 at the left to 15 at the right. Row 1 carries on with 16 under 15 and ends with 30 at
    ''' the left.
    ''' </summary>
    <Test>
    Public Sub EmptyCellsShowTheirPlaceInTheSweepOnBlack()
        Assert.AreEqual("NO EXAMINER HARDWARE DETECTED.", mWin.StatusBar.Panels(0).Text)
        Assert.AreEqual({10, 15}, {mWin.Grid.Rows, mWin.Grid.Cols})
        Assert.AreEqual({"1", "15", "16", "30"}, {CellText(mWin, 0, 0), CellText(mWin, 0, 14), CellText(mWin, 1, 14), CellText(mWin, 1, 0)})
        Assert.AreEqual(Color.Black, CellBack(1, 0))
    End Sub

    <Test>
    Public Sub AnOpenedFileShowsValueColoursNumbersAndEmptyCells()
        ' Numbers are switched on before opening, so cell text shows colour indices rather than
        ' raw values.
        mWin.chkShowNumbers.Checked = True
        Open(WriteV2("open.txt", {"10,-9999,30", "-9999,20,40"}))
        Assert.AreEqual("open.txt - EXAMINER V1.0", mWin.Text)
        ' Autoscaled from 10 to 40 into the 37 colours.
        Assert.AreEqual({"0", "2", "25", "6", "12", "36"}, {CellText(mWin, 0, 0), CellText(mWin, 0, 1), CellText(mWin, 0, 2), CellText(mWin, 1, 0), CellText(mWin, 1, 1), CellText(mWin, 1, 2)})
        ' A filled cell's back colour is the PlotClrArray entry in row 0 at its colour index,
        ' while an empty cell stays black.
        Assert.AreEqual(Color.FromArgb(PlotClrArray(0, 25)), CellBack(0, 2))
        Assert.AreEqual(Color.Black, CellBack(0, 1))
        ' The inverter swaps the ends of the colour range: the 10 goes from 0 to 36 and the 40
        ' from 36 to 0.
        mWin.chkInverter.Checked = True
        Assert.AreEqual({"36", "0"}, {CellText(mWin, 0, 0), CellText(mWin, 1, 2)})
    End Sub

    <Test>
    Public Sub OpeningAVersionOneFileGivesTheOldVersionNotice()
        Dim messages As New List(Of String)
        ' A version 1 file has a bare signature, a "3x2" size line and then the data rows. The
        ' asserts show the size is columns by rows (2 rows of 3) and that gData is indexed column
        ' first: gData(2,1) is the 6 at row 1, column 2.
        File.WriteAllLines("v1.txt", {"Examiner Data File", "3x2", "1,2,3", "4,5,6"})
        WhileModal(Sub() mWin.mnuOpen.PerformClick(), ChooseFile(mWin.OpenGraph, Path.GetFullPath("v1.txt")), AnswerMessage(messages))
        StringAssert.Contains("This file was created with an earlier version of EXAMINER.", messages(0))
        Assert.AreEqual({2, 3}, {mWin.Grid.Rows, mWin.Grid.Cols})
        Assert.AreEqual({1, 6}, {gData(0, 0), gData(2, 1)})
    End Sub

    <Test>
    Public Sub OpeningABadFileReportsWhyAndClearsTheGrid()
        Dim messages As New List(Of String)
        File.WriteAllLines("notdata.txt", {"Hello"})
        ' "Rows=60" overrides the counted single row, and the loader rejects that size. In the
        ' next file, "x" is not a number, so its row is rejected.
        Dim tooBig As String = WriteV2("toobig.txt", {"1"}, "Rows=60")
        Dim badRow As String = WriteV2("badrow.txt", {"1,x"})
        ' Each bad file is opened in turn, so messages holds one entry per file in this order.
        For Each name As String In {Path.GetFullPath("notdata.txt"), tooBig, badRow}
            WhileModal(Sub() mWin.mnuOpen.PerformClick(), ChooseFile(mWin.OpenGraph, name), AnswerMessage(messages))
        Next
        Assert.AreEqual("Error reading file." & vbCrLf & vbCrLf & "The file does not appear to be a valid EXAMINER data file.", messages(0))
        StringAssert.EndsWith("The number of rows or cols in the file is invalid.", messages(1))
        StringAssert.EndsWith("Invalid row of data detected.", messages(2))
        ' After the failed opens, the window falls back to the default file name and an empty
        ' grid.
        Assert.AreEqual("ExaminerData.txt - EXAMINER V1.0", mWin.Text)
        Assert.AreEqual(-9999, gData(0, 0))
    End Sub

    <Test>
    Public Sub SaveAsWritesAVersionTwoFileAndSaveAsksFirst()
        Dim messages As New List(Of String)
        Open(WriteV2("source.txt", {"7,8"}))
        Dim target As String = Path.GetFullPath("saved.txt")
        ' Deleting the target first proves that SaveAs created it.
        File.Delete(target)
        WhileModal(Sub() mWin.mnuSaveAs.PerformClick(), ChooseFile(mWin.SaveGraph, target))
        Dim lines() As String = File.ReadAllLines(target)
        StringAssert.StartsWith("Examiner Data File V2 ", lines(0))
        Assert.AreEqual({"Rows=1", "Cols=2", "Data=", "7,8"}, {lines(4), lines(5), lines(21), lines(22)})
        ' The file is deleted again, so its reappearance after Save shows that Save asked first
        ' and then wrote to the name SaveAs chose.
        File.Delete(target)
        WhileModal(Sub() mWin.mnuSave.PerformClick(), AnswerMessage(messages))
        Assert.AreEqual({"Save changes to saved.txt?"}, messages)
        Assert.IsTrue(File.Exists(target))
    End Sub

    <Test>
    Public Sub SaveAfterOpenWritesTheOpenedFileInItsOwnFolder()
        Dim messages As New List(Of String)
        Directory.CreateDirectory("data")
        ' A stray survey.txt in the current folder is removed, so the last assert can tell a save
        ' there from a save into data.
        File.Delete("survey.txt")
        Dim survey As String = WriteV2(Path.Combine("data", "survey.txt"), {"7,8"})
        Open(survey)
        ' The opened file is emptied, so finding 7,8 as its last line afterwards proves Save
        ' rewrote it.
        File.WriteAllText(survey, "")
        WhileModal(Sub() mWin.mnuSave.PerformClick(), AnswerMessage(messages))
        Assert.AreEqual({"Save changes to survey.txt?"}, messages)
        Assert.AreEqual("survey.txt - EXAMINER V1.0", mWin.Text)
        Assert.AreEqual("7,8", File.ReadAllLines(survey).Last)
        Assert.IsFalse(File.Exists("survey.txt"))
    End Sub

    <Test>
    Public Sub AnOpenedFilePlansTheSweepInItsOwnDirection()
        ' Direction 5 starts at the top right corner. The current cell is placed there, and the
        ' sweep runs left along row 0 before stepping down to row 1 at the left.
        Open(WriteV2("dir5.txt", {"-9999,-9999,-9999", "-9999,-9999,-9999"}, "SweepDir=5"))
        Assert.AreEqual({0, 2}, {mWin.Grid.Row, mWin.Grid.Col})
        Assert.AreEqual({"1", "2", "3", "4"}, {CellText(mWin, 0, 2), CellText(mWin, 0, 1), CellText(mWin, 0, 0), CellText(mWin, 1, 0)})
    End Sub

    <Test>
    Public Sub CapturesFollowTheSerpentineSweepOfEachDirection()
        ' The setup window is closed and a 2 by 3 size is stored before a new one starts, so the
        ' new grid opens at that size.
        CloseMainWindow(mWin)
        Dim s As New XmlSettings
        s.PutSetting("Rows", 2)
        s.PutSetting("Cols", 3)
        mWin = StartMainWindow()
        ' Each direction's corner and first step, as SetSweepStartPointAndPattern names them.
        Dim starts()() As Integer = {
            New Integer() {0, 0, 0, 1}, New Integer() {0, 2, 1, 2}, New Integer() {1, 2, 1, 1}, New Integer() {1, 0, 0, 0},
            New Integer() {1, 2, 0, 2}, New Integer() {0, 2, 0, 1}, New Integer() {0, 0, 1, 0}, New Integer() {1, 0, 1, 1}}
        For dir As Integer = 0 To 7
            If dir > 0 Then
                WhileModal(Sub() mWin.mnuOptions.PerformClick(), OnDialog(Of Options)(Sub(o)
                                                                                          ' The test relies on each click of the direction
                                                                                          ' picture advancing one step, so that o.SweepDir
                                                                                          ' equals dir on every pass.
                                                                                          Raise(o.picSweepDir, "OnClick", EventArgs.Empty)
                                                                                          ' Vertical sweeps are columns: the grid stays 2 by 3.
                                                                                          Dim vertical As Boolean = {1, 3, 4, 6}.Contains(o.SweepDir)
                                                                                          ' A vertical direction (1, 3, 4 or 6) sweeps
                                                                                          ' columns, so 3 sweeps of 2 points keep 2 rows by 3
                                                                                          ' columns. A horizontal one uses 2 sweeps of 3
                                                                                          ' points.
                                                                                          o.nudSweeps.Value = If(vertical, 3, 2)
                                                                                          o.nudPoints.Value = If(vertical, 2, 3)
                                                                                          o.btnOK.PerformClick()
                                                                                      End Sub))
            End If
            Dim visits As New List(Of Integer)
            ' Six triggers fill all six cells, but only the first two positions are recorded.
            ' Before each trigger, the current empty cell must show i, its place in the sweep.
            For i As Integer = 1 To 6
                Dim row As Integer = mWin.Grid.Row, col As Integer = mWin.Grid.Col
                If i <= 2 Then visits.AddRange({row, col})
                ' The empty cell shows its place in the sweep.
                Assert.AreEqual(i.ToString, mWin.Grid.Text, "direction " & dir)
                mWin.btnTrigger.PerformClick()
            Next
            Assert.AreEqual(starts(dir), visits.ToArray, "direction " & dir)
        Next
    End Sub

    <Test>
    Public Sub ClickingACellShowsItsSweepAndPoint()
        ' Row 1 is sweep 2 and is counted from its right end, so with 15 columns, column 3 is
        ' point 15 - 3 = 12.
        ClickCell(mWin, 1, 3)
        Assert.AreEqual("SWEEP 2, POINT 12", mWin.statusLocation.Text)
    End Sub

    <Test>
    Public Sub CellPropertiesTakeAValueFromMinus1024To1024()
        Dim messages As New List(Of String)
        Dim coordinate As String = ""
        ' The first click selects the cell, and the second, with True, opens its properties.
        ClickCell(mWin, 0, 2)
        WhileModal(Sub() ClickCell(mWin, 0, 2, True),
                   OnDialog(Of CellProps)(Sub(cp)
                                              coordinate = cp.lblCoordinate.Text
                                              cp.txtSoilData.Text = "1025"
                                              cp.btnOK.PerformClick()
                                          End Sub),
                   AnswerMessage(messages),
                   OnDialog(Of CellProps)(Sub(cp)
                                              cp.txtSoilData.Text = "-1024"
                                              cp.btnOK.PerformClick()
                                          End Sub))
        ' The coordinate label is one-based row,col, so grid row 0, column 2 reads "1,3". The
        ' accepted value lands in gData(2,0), column first.
        Assert.AreEqual("1,3", coordinate)
        Assert.AreEqual({"Invalid soil data value." & vbCrLf & "Please enter a soil data value in the range (-1024 to 1024)."}, messages)
        Assert.AreEqual(-1024, gData(2, 0))
        Assert.AreEqual("-1024", mWin.lblMinData.Text)
    End Sub

    <Test>
    Public Sub ManualScalingUsesCorrectionMultiplierAndOffset()
        ' With autoscaling off, the manual controls appear. The correction shows 10, and the 40 in
        ' column 1 displays as 30.
        Open(WriteV2("manual.txt", {"10,40"}, "AutoScaleData=False"))
        mWin.chkShowNumbers.Checked = True
        Assert.IsTrue(mWin.Slider1.Visible And mWin.btnMultiplyGrid.Visible)
        Assert.AreEqual({"10", "X", "1"}, {mWin.txtCorrection.Text, mWin.btnMultiplyGrid.Text, mWin.txtMultiply.Text})
        Assert.AreEqual("30", CellText(mWin, 0, 1))
        ' Moving Slider1 to 3 raises the displayed 30 to 33.
        mWin.Slider1.Value = 3
        Assert.AreEqual("33", CellText(mWin, 0, 1))
        ' Both operation buttons are toggled before Slider4 is set to 2. After that, the cell
        ' shows 12.
        mWin.btnAddGrid.PerformClick()
        mWin.btnMultiplyGrid.PerformClick()
        mWin.Slider4.Value = 2
        Assert.AreEqual("12", CellText(mWin, 0, 1))
    End Sub

    <Test>
    Public Sub GridLinesAndAnInvalidCorrection()
        Dim messages As New List(Of String)
        mWin.chkShowGrid.Checked = True
        ' Turning grid lines on makes them LightGray.
        Assert.AreEqual(Color.LightGray, mWin.Grid.GridColor)
        mWin.txtCorrection.Text = "abc"
        ' A non-integer correction gives one message and puts the text back to "0".
        WhileModal(Sub() Raise(mWin.txtCorrection, "OnValidating", New ComponentModel.CancelEventArgs), AnswerMessage(messages))
        Assert.AreEqual({"Invalid correction value." & vbCrLf & "Please enter an integer value."}, messages)
        Assert.AreEqual("0", mWin.txtCorrection.Text)
        mWin.mnuGreek.PerformClick()
        mWin.txtCorrection.Text = "abc"
        WhileModal(Sub() Raise(mWin.txtCorrection, "OnValidating", New ComponentModel.CancelEventArgs), AnswerMessage(messages))
        ' After switching to Greek, the same validation message comes in Greek.
        StringAssert.StartsWith("Άκυρη τιμή Τόνου." & vbCrLf, messages(1))
        mWin.mnuEnglish.PerformClick()
    End Sub

    <Test>
    Public Sub ClearGridEmptiesTheCellsAndTheFileName()
        Open(WriteV2("clear.txt", {"1,2"}))
        ' Clearing sets every cell to -9999 and restores the default file name. Cell (0,0) then
        ' shows its sweep place, 1.
        mWin.mnuClearGrid.PerformClick()
        Assert.AreEqual({-9999, -9999}, {gData(0, 0), gData(1, 0)})
        Assert.AreEqual("ExaminerData.txt - EXAMINER V1.0", mWin.Text)
        Assert.AreEqual("1", CellText(mWin, 0, 0))
    End Sub

    <Test>
    Public Sub ContourViewGetsTheGridsRowsColumnsAndValues()
        Open(WriteV2("contour.txt", {"10,-9999,30", "-9999,20,40"}))
        mWin.mnu2DContour.PerformClick()
        Dim plot As Gigasoft.ProEssentials.Pesgo = mWin.Pesgo1
        Assert.IsTrue(plot.Visible And Not mWin.Grid.Visible)
        ' Subsets are the grid rows and Points the columns.
        Assert.AreEqual({2, 3}, {plot.PeData.Subsets, plot.PeData.Points})
        ' The arrays run row by row from grid row 0. Column numbers repeat 0 to 2, and the row
        ' array gives grid row 0 as 1 and row 1 as 0, so the top row is the higher Y.
        Assert.AreEqual({0, 1, 2, 0, 1, 2}, plot.VsetData(2135))
        Assert.AreEqual({1, 1, 1, 0, 0, 0}, plot.VsetData(2140))
        ' Empty cells go to the chart as 0, not -9999.
        Assert.AreEqual({10, 0, 30, 0, 20, 40}, plot.VsetData(2900))
        Assert.AreEqual("2D Contour", mWin.StatusBar.Panels(2).Text)
        ' Clicking the view panel of the status bar returns from the contour to the grid.
        Raise(mWin.StatusBar, "OnPanelClick", New StatusBarPanelClickEventArgs(mWin.StatusBarPanel2, MouseButtons.Left, 1, 0, 0))
        Assert.IsTrue(mWin.Grid.Visible And Not plot.Visible)
        Assert.AreEqual("Grid", mWin.StatusBar.Panels(2).Text)
    End Sub

    <Test>
    Public Sub ThreeDViewNeedsDataAndTakesTheRangeThatHoldsIt()
        Dim messages As New List(Of String)
        ' With every cell empty, the 3D button only reports the missing data.
        WhileModal(Sub() mWin.btn3D.PerformClick(), AnswerMessage(messages))
        Assert.AreEqual({"There is no data in the selected range"}, messages)
        Open(WriteV2("three.txt", {"-9999,-9999,-9999,-9999", "-9999,5,-9999,9", "-9999,-9999,-9999,-9999"}))
        Dim range() As Integer = Nothing
        Dim values() As Single = Nothing
        WhileModal(Sub() mWin.mnu3D.PerformClick(),
                   OnDialog(Of Three3D)(Sub(t)
                                            ' The range is the smallest box holding data: the 5 at
                                            ' row 1, column 1 and the 9 at row 1, column 3 give
                                            ' rows 1 to 1 and columns 1 to 3.
                                            range = {t.minrow, t.maxrow, t.mincol, t.maxcol}
                                            ' For the 3D chart, property 2140 carries the values.
                                            ' Column 2 is empty inside the range, so it appears as
                                            ' 0 between 5 and 9.
                                            values = t.Pe3do1.VsetData(2140)
                                            ' Checking surface borders and refreshing stores
                                            ' SurfacePolyBorder as "True".
                                            t.optSurfacePolyBorders.Checked = True
                                            t.cmdRefresh.PerformClick()
                                            t.Close()
                                        End Sub))
        Assert.AreEqual({1, 1, 1, 3}, range)
        Assert.AreEqual({5, 0, 9}, values)
        Assert.AreEqual("True", New XmlSettings().GetSetting("SurfacePolyBorder", False))
        ' A selection of more than one row and column narrows the search to it.
        ClickCell(mWin, 0, 2, toRow:=2, toCol:=3)
        WhileModal(Sub() mWin.btn3D.PerformClick(), OnDialog(Of Three3D)(Sub(t)
                                                                              range = {t.minrow, t.maxrow, t.mincol, t.maxcol}
                                                                              t.Close()
                                                                          End Sub))
        Assert.AreEqual({1, 1, 3, 3}, range)
    End Sub

    <Test>
    Public Sub ReplayRefusesUndefinedCellsAndReplaysAFullGrid()
        Dim messages As New List(Of String)
        ' Every cell starts empty, so replay is refused.
        WhileModal(Sub() mWin.mnuReplay.PerformClick(), AnswerMessage(messages))
        Assert.AreEqual({"There is undefined data in the grid." & vbCrLf & "Replay will not work with undefined data."}, messages)
        Open(WriteV2("replay.txt", {"3,4"}))
        Dim menusDuringReplay As Boolean = True
        Dim replayed As New List(Of String)
        ' The first dialog starts play. The second handler records the menu state during replay
        ' and clicks Stop. Its predicate logs each reading shown and becomes true once the second
        ' cell holds a value.
        WhileModal(Sub() mWin.mnuReplay.PerformClick(),
                   OnDialog(Of Replay)(Sub(r) r.btnPlay.PerformClick()),
                   OnDialog(Of Replay)(Sub(r)
                                           menusDuringReplay = mWin.mnuFile.Enabled
                                           r.btnStop.PerformClick()
                                       End Sub,
                                       Function(r)
                                           replayed.Add(mWin.lblReading.Text.Trim)
                                           Return gData(1, 0) <> -9999
                                       End Function),
                   OnDialog(Of Replay)(Sub(r) r.Close()))
        ' The File menu is disabled while replay runs and enabled again after it stops.
        Assert.IsFalse(menusDuringReplay)
        Assert.IsTrue(mWin.mnuFile.Enabled)
        ' Readings repeat and may be blank between points, so only the distinct non-empty ones are
        ' compared. They come in cell order, 3 then 4.
        Assert.AreEqual({"3", "4"}, replayed.Distinct.Where(Function(s) s <> "").ToArray)
        Assert.AreEqual({3, 4}, {gData(0, 0), gData(1, 0)})
    End Sub

    <Test>
    Public Sub HelpReportsWhenItCannotOpenTheHelpFile()
        Dim messages As New List(Of String)
        ' Neither help file can be opened here. Each menu item gives one message, and the 2D one
        ' names Pegraphs.hlp.
        WhileModal(Sub() mWin.mnuHelp2D.PerformClick(), AnswerMessage(messages))
        WhileModal(Sub() mWin.mnuHelp3D.PerformClick(), AnswerMessage(messages))
        Assert.AreEqual(2, messages.Count)
        StringAssert.Contains("Pegraphs.hlp", messages(0))
    End Sub

    <Test>
    Public Sub TheLanguageReachesMenusMessagesAndDialogs()
        Dim titles As New List(Of String)
        mWin.mnuTurkish.PerformClick()
        ' Turkish reaches the menu, the no-hardware notice and the trigger button at once.
        Assert.AreEqual({"Dosya", "EXAMINER DONANIMI TESPIT EDILEMEDI.", "Goruntu Al"}, {mWin.mnuFile.Text, mWin.StatusBar.Panels(0).Text, mWin.btnTrigger.Text})
        WhileModal(Sub() mWin.mnuOptions.PerformClick(), OnDialog(Of Options)(Sub(o)
                                                                                  titles.Add(o.Text)
                                                                                  o.btnCancel.PerformClick()
                                                                              End Sub))
        WhileModal(Sub() mWin.mnuHelpAbout.PerformClick(), OnDialog(Of About)(Sub(a)
                                                                                   titles.Add(a.Text)
                                                                                   a.Close()
                                                                               End Sub))
        ' The property dialog opens after the switch to Greek and takes a Greek title, while the
        ' earlier dialogs kept Turkish.
        mWin.mnuGreek.PerformClick()
        WhileModal(Sub() ClickCell(mWin, 0, 0, True), OnDialog(Of CellProps)(Sub(cp)
                                                                                 titles.Add(cp.Text)
                                                                                 cp.btnCancel.PerformClick()
                                                                             End Sub))
        Assert.AreEqual({"EXAMINER Secenekler", "EXAMINER Hakkinda", "Ιδιότητες κυψέλης"}, titles)
        ' Greek, the last language chosen, is stored as 2.
        Assert.AreEqual("2", New XmlSettings().GetSetting("Language", 1))
        mWin.mnuEnglish.PerformClick()
    End Sub

End Class
