Imports System.IO

''' <summary>
''' Jobs that talk to the instrument, through its stand-in on COM5 with readings 120, -40 and 300.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SerialTests

    ''' <summary>
    ''' The process that serves COM5; StopDevice kills it and clears this field.
    ''' </summary>
    Private mDevice As Process
    Private mWin As MainWin

    ' The instrument stand-in, or another program behind COM5.
    Private Sub StartDevice(Optional ByVal program As String = "mono ExaminerDevice.exe readings.txt")
        ' Three readings are written to the file that the default program reads; the tests expect
        ' exactly 120, -40 and 300.
        File.WriteAllLines("readings.txt", {"120", "-40", "300"})
        ' Opens a raw pseudo terminal linked as COM5 in the working folder and runs the program on
        ' its other end.
        Dim psi As New ProcessStartInfo("socat", "PTY,link=COM5,raw,echo=0 EXEC:""" & program & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = Environment.CurrentDirectory
        mDevice = Process.Start(psi)
        ' The link appears only once the terminal is ready, so the window is not started before
        ' then; the wait fails after 5 seconds.
        WaitFor(Function() File.Exists("COM5"), 5000)
    End Sub

    Private Sub StopDevice()
        ' Kills the process only while it still runs, so a repeated call or one after a crash does
        ' not throw.
        If mDevice IsNot Nothing AndAlso Not mDevice.HasExited Then mDevice.Kill()
        mDevice = Nothing
        ' Removing the link makes the next StartDevice wait for a new one and not find the old
        ' path.
        File.Delete("COM5")
    End Sub

    ' Starts the main window with these saved settings and waits for the scan to connect.
    Private Sub Connect(ByVal ParamArray settings() As Object)
        ClearSavedSettings()
        Dim s As New XmlSettings
        ' Settings come as name and value pairs; an odd count would index past the end of the
        ' array and throw.
        For i As Integer = 0 To settings.Length - 1 Step 2
            s.PutSetting(settings(i), settings(i + 1))
        Next
        StartDevice()
        mWin = StartMainWindow()
        ' Both conditions are needed: the connected status alone can appear before the first
        ' reading fills the label.
        WaitFor(Function() mWin.StatusBar.Panels(0).Text = "EXAMINER V1.00 CONNECTED ON PORT 5." And mWin.lblReading.Text <> "", 10000)
    End Sub

    ' The first three different readings the Soil Data label shows.
    Private Function ThreeReadings() As HashSet(Of String)
        Dim readings As New HashSet(Of String)
        WaitFor(Function()
                    ' The set ignores repeats, so the wait ends once three different trimmed texts
                    ' have been seen, or it fails after 5 seconds.
                    readings.Add(mWin.lblReading.Text.Trim)
                    Return readings.Count = 3
                End Function, 5000)
        Return readings
    End Function

    <TearDown>
    Public Sub TearDown()
        If mWin IsNot Nothing Then CloseMainWindow(mWin)
        mWin = Nothing
        StopDevice()
    End Sub

    <Test>
    Public Sub ScanConnectsAndShowsLiveReadings()
        Connect()
        Assert.That(ThreeReadings(), [Is].EquivalentTo({"120", "-40", "300"}))
        ' In colour mode 0 the back colour comes from palette row 0, indexed by the scaled
        ' reading.
        Assert.AreEqual(Color.FromArgb(PlotClrArray(0, CInt(mWin.lblReadingScaled.Text))), mWin.lblReadingScaled.BackColor)
    End Sub

    <Test>
    Public Sub TheScanConnectsOverAnAnswerLeftUnread()
        Connect()
        ' Stopping the reading timer and sending "R" by hand leaves an answer waiting in the port,
        ' and the next window must still connect past it.
        mWin.tmrReading.Enabled = False
        ComPort.Write("R" & vbCr)
        Pump(200)
        CloseMainWindow(mWin)
        mWin = StartMainWindow()
        WaitFor(Function() mWin.StatusBar.Panels(0).Text = "EXAMINER V1.00 CONNECTED ON PORT 5.", 10000)
    End Sub

    <Test>
    Public Sub AProbeThatGetsNoAnswerClosesThePort()
        ' cat only echoes the "?" back, so the probe's read times out.
        StartDevice("cat")
        mWin = StartMainWindow()
        ' The scan timer is stopped so that it cannot probe the port at the same time as the
        ' direct call.
        mWin.tmrCheckForExaminer.Enabled = False
        ' Calls the private CheckForExaminer method for port 5 through reflection.
        Dim found As Object = GetType(MainWin).GetMethod("CheckForExaminer", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(mWin, New Object() {5})
        Assert.IsFalse(CBool(found))
        ' Reads the private port field to see that the failed probe closed it.
        Assert.IsFalse(CType(Field(ComPort, "mPort"), IO.Ports.SerialPort).IsOpen)
    End Sub

    <Test>
    Public Sub TheConnectedTextFollowsTheLanguage()
        Connect()
        mWin.mnuTurkish.PerformClick()
        Assert.AreEqual("EXAMINER V1.00 PORT 5 DAN BAGLANDI.", mWin.StatusBar.Panels(0).Text)
        mWin.mnuGreek.PerformClick()
        Assert.AreEqual("EXAMINER V1.00 ΣΥΝΔΕΘΗΚΕ ΣΤΗΝ ΘΥΡΑ 5.", mWin.StatusBar.Panels(0).Text)
        mWin.mnuEnglish.PerformClick()
    End Sub

    <Test>
    Public Sub AbsoluteShowsReadingsWithoutSign()
        ' With "Abs" saved, -40 is shown as 40.
        Connect("Abs", True)
        Assert.That(ThreeReadings(), [Is].EquivalentTo({"120", "40", "300"}))
    End Sub

    <Test>
    Public Sub ManualCaptureWritesTheReadingAndMovesAlongTheSweep()
        Connect()
        ' The reading is taken before the press, because the timer keeps changing the label.
        Dim reading As Integer = CInt(mWin.lblReading.Text)
        mWin.btnTrigger.PerformClick()
        Assert.AreEqual(reading, gData(0, 0))
        ' The capture goes into gData(0, 0), and the cursor steps one column along row 0.
        Assert.AreEqual({0, 1}, {mWin.Grid.Row, mWin.Grid.Col})
        Assert.AreEqual(reading.ToString, mWin.lblMinData.Text)
    End Sub

    <Test>
    Public Sub AutoCaptureTakesACellEveryIntervalUntilStopped()
        ' Saves auto mode with an interval of 1, so the button first reads Start.
        Connect("CollectionMode", COLLECT_MODE_AUTO, "Interval", 1)
        Assert.AreEqual("Start", mWin.btnTrigger.Text)
        mWin.btnTrigger.PerformClick()
        Assert.AreEqual("Stop", mWin.btnTrigger.Text)
        Assert.IsTrue(mWin.pbAutoRead.Visible)
        ' Waits until the second cell along column 0 of gData is filled, which shows that auto
        ' capture took more than one reading.
        WaitFor(Function() gData(1, 0) <> -9999, 5000)
        mWin.btnTrigger.PerformClick()
        Assert.AreEqual("Start", mWin.btnTrigger.Text)
        Assert.IsFalse(mWin.pbAutoRead.Visible)
        Assert.That(New Integer() {gData(0, 0), gData(1, 0)}, Has.All.AnyOf(120, -40, 300))
    End Sub

    <Test>
    Public Sub TwentyTwoProbesAutoCapturesTenCellsThenStops()
        ' A 2 by 15 grid leaves room for ten cells along row 0, and the 40-second wait covers the
        ' whole run.
        Connect("CollectionMode", COLLECT_MODE_22PRBAUTO, "Rows", 2, "Cols", 15)
        Assert.AreEqual("Start x10", mWin.btnTrigger.Text)
        mWin.btnTrigger.PerformClick()
        WaitFor(Function() mWin.btnTrigger.Text = "Start x10", 40000)
        ' Ten cells are filled, gData(9, 0) is filled and gData(10, 0) is left unchanged, and the
        ' cursor stops at column 10.
        Assert.AreNotEqual(-9999, gData(9, 0))
        Assert.AreEqual(-9999, gData(10, 0))
        Assert.AreEqual({0, 10}, {mWin.Grid.Row, mWin.Grid.Col})
    End Sub

    <Test>
    Public Sub SixFailedReadingsDisconnectAndTheScanFindsTheInstrumentAgain()
        Connect()
        ' With the device gone, every reading fails; the test waits up to 15 seconds for the
        ' disconnected status.
        StopDevice()
        WaitFor(Function() mWin.StatusBar.Panels(0).Text = "EXAMINER HARDWARE DISCONNECTED.", 15000)
        ' After the disconnect, the scan timer is running again and the reading timer is stopped.
        Assert.IsTrue(mWin.tmrCheckForExaminer.Enabled)
        Assert.IsFalse(mWin.tmrReading.Enabled)
        ' A new device on the same link must be found by the scan without any restart.
        StartDevice()
        WaitFor(Function() mWin.StatusBar.Panels(0).Text = "EXAMINER V1.00 CONNECTED ON PORT 5.", 10000)
    End Sub

    <Test>
    Public Sub OptionsHardwareButtonsActOnTheInstrument()
        Connect()
        Dim messages As New List(Of String)
        Dim read As String = ""
        WhileModal(Sub() mWin.btnOptions.PerformClick(),
                   OnDialog(Of Options)(Sub(o)
                                            o.lstGain.SelectedIndex = 3
                                            o.btnSetGain.PerformClick()
                                            o.rbMagnet.Checked = True
                                            o.btnSetMode.PerformClick()
                                            o.btnRead.PerformClick()
                                            ' The label is read before Cancel closes the dialog.
                                            read = o.lblReading.Text
                                            o.btnCancel.PerformClick()
                                        End Sub))
        ' A read with the device connected shows one of its three readings.
        Assert.That(read, [Is].AnyOf("120", "-40", "300"))
    End Sub

    <Test>
    Public Sub ExitClosesThePortAndSavesTheDisplaySettings()
        Connect()
        mWin.chkShowNumbers.Checked = True
        mWin.mnuExit.PerformClick()
        ' The pump lets the close and its settings save finish before the checks.
        Pump(200)
        Assert.IsFalse(mWin.Visible)
        Assert.IsNull(ComPort)
        Assert.AreEqual("True", New XmlSettings().GetSetting("ShowNumbers", False))
        ' The port is free again for another program.
        Dim other As New Rs232
        ' Opening port 5 from a new Rs232 shows that the program let go of it; an exception here
        ' fails the test.
        other.Open(5, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 128)
        other.Close()
    End Sub

End Class
