Imports System.Text.RegularExpressions

<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class StartTests

    ' The PC ID as Main shows it: the processor ID in dash-separated pairs.
    Private Function PcId() As String
        ' The pattern adds a dash after each pair of characters except the last, so "0123AB"
        ' becomes "01-23-AB".
        Return Regex.Replace(ReadSystemIDs.GetProcessorId(), "(..)(?!$)", "$1-")
    End Function

    <SetUp>
    Public Sub SetUp()
        ClearSavedSettings()
        ' Points the global store at the cleared settings, since these tests never go through
        ' StartMainWindow.
        SavedSettings = New XmlSettings
    End Sub

    <Test>
    Public Sub EnterCodeRefusesWrongAndIncompleteCodesAndSavesNone()
        Dim messages As New List(Of String)
        Dim ec As New EnterCode
        ec.PCCode = PcId()
        ec.Show()
        Pump(100)
        Assert.AreEqual("PC ID: " & ec.PCCode, ec.lblPCCode.Text)
        ' "00" in every box is complete but wrong, which gives the "not valid" message.
        For Each box As TextBox In {ec.txt1, ec.txt2, ec.txt3, ec.txt4, ec.txt5, ec.txt6, ec.txt7, ec.txt8}
            box.Text = "00"
        Next
        WhileModal(Sub() ec.btnOK.PerformClick(), AnswerMessage(messages))
        ' One character in box 5 and an empty box 6 give the second message about missing
        ' characters.
        ec.txt5.Text = "0"
        ec.txt6.Text = ""
        WhileModal(Sub() ec.btnOK.PerformClick(), AnswerMessage(messages))
        ec.Close()
        Assert.AreEqual({"The Unlock Code you have entered is not valid.", "The Unlock Code you have entered contains missing or invalid characters."}, messages)
        ' Neither refused code wrote an unlock code.
        Assert.AreEqual("", New XmlSettings().GetSetting("UnlockCode", ""))
    End Sub

    <Test>
    Public Sub EnterCodeTakesOnlyHexDigitsInUpperCase()
        Dim ec As New EnterCode
        Dim typed As New List(Of Char)
        For Each c As Char In "aG.1"
            Dim e As New KeyPressEventArgs(c)
            ' The handler changes KeyChar in place: "a" becomes "A", "G" and "." become Chr(0),
            ' and "1" is kept.
            Raise(ec.txt1, "OnKeyPress", e)
            typed.Add(e.KeyChar)
        Next
        ec.Dispose()
        Assert.AreEqual({"A"c, Chr(0), Chr(0), "1"c}, typed)
    End Sub

    <Test>
    Public Sub SplashFadesInAndOut()
        Dim spl As New Splash
        Dim opacities As New List(Of Double)
        ' Samples the opacity every 100 ms while ShowDialog blocks, since the timer's ticks still
        ' run in the modal loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub() opacities.Add(spl.Opacity)
        t.Start()
        ' Raising OnActivated starts the fade, which a window manager would otherwise trigger.
        WhileModal(Sub() spl.ShowDialog(), OnDialog(Of Splash)(Sub(s) Raise(s, "OnActivated", EventArgs.Empty)))
        t.Stop()
        spl.Dispose()
        ' The form must reach full opacity and end near 0, within 0.05 either way.
        Assert.AreEqual(1.0, opacities.Max, 0.05)
        Assert.AreEqual(0.0, opacities.Last, 0.05)
    End Sub

    <Test>
    Public Sub AboutListsThePcIdAndUnlockCode()
        ' About reads the global gPcId, so it is set before the form is created.
        gPcId = PcId()
        Dim a As New About
        a.Show()
        Pump(100)
        Dim items As List(Of String) = a.ListBox1.Items.Cast(Of String).ToList
        a.Close()
        Assert.Contains("PC ID: " & gPcId, items)
        ' With the settings cleared, the unlock code line has nothing after its label.
        Assert.Contains("Unlock Code: ", items)
        ' Eight dash-separated pairs mean a processor ID of 16 upper-case hex digits.
        Assert.That(gPcId, Does.Match("^([0-9A-F]{2}-){7}[0-9A-F]{2}$"))
    End Sub

End Class
