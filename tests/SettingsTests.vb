''' <summary>
''' Checks that settings survive from one main window to the next, and that GetSetting falls back to
''' its default only for keys that were never saved; SetUp clears the store before each test.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SettingsTests

    <SetUp>
    Public Sub SetUp()
        ClearSavedSettings()
    End Sub

    <Test>
    Public Sub ChoicesMadeInTheMainWindowComeBackInANewOne()
        Dim w As MainWin = StartMainWindow()
        w.mnuGreek.PerformClick()
        w.chkShowGrid.Checked = True
        CloseMainWindow(w)
        w = StartMainWindow()
        Try
            ' A new window reads the language back into the global gLanguage, checks the menu and
            ' translates the labels.
            Assert.AreEqual(LANGUAGE_GREEK, gLanguage)
            Assert.IsTrue(w.mnuGreek.Checked)
            Assert.AreEqual("Γραμμές πλέγματος", w.chkShowGrid.Text)
            Assert.IsTrue(w.chkShowGrid.Checked)
            ' Light grey grid lines show that the saved grid choice took effect.
            Assert.AreEqual(Color.LightGray, w.Grid.GridColor)
        Finally
            ' English is restored in Finally because gLanguage is a global that later tests would
            ' otherwise inherit.
            w.mnuEnglish.PerformClick()
            CloseMainWindow(w)
        End Try
    End Sub

    <Test>
    Public Sub ASettingNeverSavedGivesTheDefault()
        Dim s As New XmlSettings
        s.PutSetting("Rows", 12)
        ' Saving Rows does not create Cols, so its default of 15 comes back.
        Assert.AreEqual(15, New XmlSettings().GetSetting("Cols", 15))
        ' Rows was saved, so 12 comes back and not the default 10.
        Dim rows As Integer = New XmlSettings().GetSetting("Rows", 10)
        Assert.AreEqual(12, rows)
    End Sub

End Class
