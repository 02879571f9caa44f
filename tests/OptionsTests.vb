''' <summary>
''' Checks the Options dialog end to end: each test starts a main window with the saved settings
''' cleared, opens Tools &gt; Options through WithOptions, changes controls inside the dialog, and
''' presses OK or Cancel. It then checks the grid shape, the trigger caption, the globals and what
''' XmlSettings reads back. SetUp and TearDown keep the tests independent, and every test assigns
''' mWin before TearDown closes it.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class OptionsTests

    ''' <summary>
    ''' Each test sets this before it opens the dialog; TearDown closes whatever window it holds.
    ''' </summary>
    Private mWin As MainWin

    <SetUp>
    Public Sub SetUp()
        ' Deletes the saved settings folder, so every test starts from the default 10 by 15 grid
        ' and sweep direction 0.
        ClearSavedSettings()
    End Sub

    <TearDown>
    Public Sub TearDown()
        CloseMainWindow(mWin)
    End Sub

    ' Tools > Options, with act run on the open dialog.
    Private Sub WithOptions(ByVal act As Action(Of Options))
        ' Clicks the menu item. The one OnDialog step acts on the Options form once it is visible,
        ' and WhileModal fails the test unless exactly that one dialog was answered.
        WhileModal(Sub() mWin.mnuOptions.PerformClick(), OnDialog(Of Options)(act))
    End Sub

    <Test>
    Public Sub SweepsAndPointsOnOkRebuildTheGridAndAreSaved()
        mWin = StartMainWindow()
        WithOptions(Sub(o)
                        o.nudSweeps.Value = 5
                        o.nudPoints.Value = 7
                        o.btnOK.PerformClick()
                    End Sub)
        ' In the default horizontal direction, 5 sweeps become 5 rows and 7 points become 7
        ' columns.
        Assert.AreEqual({5, 7}, {mWin.Grid.Rows, mWin.Grid.Cols})
        Dim s As New XmlSettings
        ' GetSetting hands the saved values back as strings, so "5" and "7" show that both were
        ' written when OK was pressed.
        Assert.AreEqual({"5", "7"}, {s.GetSetting("Rows", 0), s.GetSetting("Cols", 0)})
    End Sub

    <Test>
    Public Sub AVerticalSweepCountsSweepsAsColumns()
        mWin = StartMainWindow()
        WithOptions(Sub(o)
                        ' A click on the direction picture moves it from the default 0 to
                        ' direction 1.
                        Raise(o.picSweepDir, "OnClick", EventArgs.Empty)
                        o.nudSweeps.Value = 5
                        o.nudPoints.Value = 7
                        o.btnOK.PerformClick()
                    End Sub)
        ' The direction swaps the roles: the 7 points become rows and the 5 sweeps become columns.
        Assert.AreEqual({7, 5}, {mWin.Grid.Rows, mWin.Grid.Cols})
        Assert.AreEqual("1", New XmlSettings().GetSetting("SweepDir", 0))
        ' Direction 1 starts at the upper right and runs down the column.
        Assert.AreEqual({"1", "2"}, {mWin.Grid.Text, CellText(mWin, 1, 4)})
    End Sub

    <Test>
    Public Sub CancelChangesNothing()
        mWin = StartMainWindow()
        WithOptions(Sub(o)
                        o.nudSweeps.Value = 5
                        ' Auto collection, unchecking the splash box and a new sweep count are all
                        ' changed before Cancel, and none of them may stick.
                        o.rbAuto.Checked = True
                        o.chkShowSplash.Checked = False
                        o.btnCancel.PerformClick()
                    End Sub)
        ' The grid keeps its default 10 by 15 shape, and the trigger keeps the manual Capture
        ' caption.
        Assert.AreEqual({10, 15}, {mWin.Grid.Rows, mWin.Grid.Cols})
        Assert.AreEqual("Capture", mWin.btnTrigger.Text)
        Assert.IsTrue(gShowSplash)
        ' The "none" default comes back, which shows that Rows was never written.
        Assert.AreEqual("none", New XmlSettings().GetSetting("Rows", "none"))
    End Sub

    <Test>
    Public Sub TwentyTwoProbesModeKeepsToItsFourDirections()
        ' Direction 5 is saved beforehand so the test can see the 22-probe mode pull it back into
        ' its range.
        Call New XmlSettings().PutSetting("SweepDir", 5)
        mWin = StartMainWindow()
        Dim dirs As New List(Of Integer)
        WithOptions(Sub(o)
                        o.rb22ProbesAuto.Checked = True
                        ' Selecting the mode resets the direction to 0, and the four clicks step
                        ' it through 1, 2 and 3 and wrap back to 0.
                        dirs.Add(o.SweepDir)
                        For i As Integer = 1 To 4
                            Raise(o.picSweepDir, "OnClick", EventArgs.Empty)
                            dirs.Add(o.SweepDir)
                        Next
                        o.btnOK.PerformClick()
                    End Sub)
        Assert.AreEqual({0, 1, 2, 3, 0}, dirs)
        ' After OK, the trigger shows the ten-cell caption and the mode is saved as "4".
        Assert.AreEqual("Start x10", mWin.btnTrigger.Text)
        Assert.AreEqual("4", New XmlSettings().GetSetting("CollectionMode", 1))
    End Sub

    <Test>
    Public Sub AClickOnTheColourStripTakesTheNextScheme()
        mWin = StartMainWindow()
        WithOptions(Sub(o)
                        ' One click on the colour strip moves from scheme 0 to scheme 1.
                        Raise(o.picColorScheme, "OnClick", EventArgs.Empty)
                        o.btnOK.PerformClick()
                    End Sub)
        Assert.AreEqual(1, PlotClrMode)
        Assert.AreEqual("1", New XmlSettings().GetSetting("ColorMode", 0))
    End Sub

    <Test>
    Public Sub HardwareButtonsWithoutTheInstrumentGiveTheirMessages()
        mWin = StartMainWindow()
        Dim messages As New List(Of String)
        ' Steps are used in order: each hardware button opens a message box over the dialog,
        ' AnswerMessage records and closes it, and the next OnDialog step acts on the same dialog
        ' again.
        WhileModal(Sub() mWin.mnuOptions.PerformClick(),
                   OnDialog(Of Options)(Sub(o)
                                            ' With no gain selected, the gain button reports the
                                            ' missing choice rather than trying the hardware.
                                            o.lstGain.SelectedIndex = -1
                                            o.btnSetGain.PerformClick()
                                        End Sub),
                   AnswerMessage(messages),
                   OnDialog(Of Options)(Sub(o)
                                            ' A real gain at index 4 gets past the selection
                                            ' check, so the failure comes from the port, since no
                                            ' instrument was started.
                                            o.lstGain.SelectedIndex = 4
                                            o.btnSetGain.PerformClick()
                                        End Sub),
                   AnswerMessage(messages),
                   OnDialog(Of Options)(Sub(o) o.btnSetMode.PerformClick()),
                   AnswerMessage(messages),
                   OnDialog(Of Options)(Sub(o) o.btnRead.PerformClick()),
                   AnswerMessage(messages),
                   OnDialog(Of Options)(Sub(o) o.btnCancel.PerformClick()))
        ' The three hardware failures share this second line after a line break.
        Dim check As String = vbCrLf & "Make sure EXAMINER hardware is connected and try again."
        Assert.AreEqual({"Select a gain from the list above and try again.", "Error Setting gain." & check,
                         "Error Setting mode." & check, "Error reading from EXAMINER." & check}, messages)
    End Sub

End Class
