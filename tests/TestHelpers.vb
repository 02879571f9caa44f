Imports System.IO
Imports System.Reflection

''' <summary>
''' Starts the program behind its licence check, as Main does after it, and answers the modal
''' dialogs that the program opens while a test drives it.
''' </summary>
Module TestHelpers

    ' Main's palette: grey, nine bands of four, and orange.
    Private ReadOnly Bands() As Integer = {&HFFC00000, &HFFFF8080, &HFFFFC0C0, &HFFFFFFC0, &HFFC0FFC0, &HFFC0FFFF, &HFFC0E0FF, &HFF8080FF, &HFF0000FF}

    Friend Sub ClearSavedSettings()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Examiner")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ' What Main does once the unlock code matches: settings, palette, then the main window.
    Friend Function StartMainWindow() As MainWin
        SavedSettings = New XmlSettings
        gNameAndVersion = "EXAMINER V1.0"
        gFileName = "ExaminerData.txt"
        ComPort = New Rs232
        gReplayCommand = REPLAY_CLOSED
        gShowSplash = SavedSettings.GetSetting("ShowSplash", True)
        For i As Integer = 0 To MAX_COLOR_IDX
            Dim Col As Integer = 255 - i * 7
            PlotClrArray(0, i) = &HFF000000 + Col * &H10000 + Col * &H100 + Col
            PlotClrArray(1, i) = Bands(Math.Min(i \ 4, 8))
            PlotClrArray(2, i) = &HFFC00000 + (Col * &H100)
        Next
        Dim w As New MainWin
        w.FirstTime = True
        w.Show()
        ' Activating the window, as the window manager does, starts the fade-in.
        Pump(100)
        Raise(w, "OnActivated", EventArgs.Empty)
        WaitFor(Function() w.Opacity >= 1 And Not w.tmrFadeIn.Enabled, 10000)
        Return w
    End Function

    Friend Sub CloseMainWindow(ByVal w As MainWin)
        If Not w.IsDisposed Then
            w.Close()
            w.Dispose()
        End If
        Pump(100)
    End Sub

    Friend Sub Pump(ByVal ms As Integer)
        Dim start As Integer = Environment.TickCount
        Do While Environment.TickCount - start < ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Friend Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal ms As Integer)
        Dim start As Integer = Environment.TickCount
        Do Until condition()
            If Environment.TickCount - start > ms Then Assert.Fail("Timed out waiting.")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs action; each modal dialog it opens is handed, in turn, to the next step, which
    ''' returns what to do with it, or Nothing when it is not the dialog the step waits for.
    ''' A step is used up before it acts, so a dialog that its action opens goes to the next.
    ''' </summary>
    Friend Sub WhileModal(ByVal action As Action, ByVal ParamArray steps() As Func(Of Form, Action))
        Dim done As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If done >= steps.Length Then Exit Sub
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   Dim act As Action = If(f.Visible, steps(done)(f), Nothing)
                                   If act IsNot Nothing Then
                                       done += 1
                                       ' Acts after the tick, so the timer can answer a dialog that act opens.
                                       f.BeginInvoke(act)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Assert.AreEqual(steps.Length, done, "dialogs answered")
    End Sub

    ' Reads an open message box into messages and presses its button (0 is the first).
    Friend Function AnswerMessage(ByVal messages As List(Of String), Optional ByVal button As Integer = 0) As Func(Of Form, Action)
        Return Function(f As Form) If(f.GetType.Name <> "MessageBoxForm", Nothing,
                   Sub()
                       messages.Add(CStr(Field(f, "msgbox_text")))
                       CType(Field(f, "buttons"), Button())(button).PerformClick()
                   End Sub)
    End Function

    ' Acts on an open dialog of type T, once ready says it may.
    Friend Function OnDialog(Of T As Form)(ByVal act As Action(Of T), Optional ByVal ready As Func(Of T, Boolean) = Nothing) As Func(Of Form, Action)
        Return Function(f As Form) If(TypeOf f Is T AndAlso (ready Is Nothing OrElse ready(CType(f, T))), Sub() act(CType(f, T)), Nothing)
    End Function

    ' Types a file name into an open file dialog and presses its Open or Save button.
    Friend Function ChooseFile(ByVal dialog As FileDialog, ByVal fileName As String) As Func(Of Form, Action)
        Return Function(f As Form) If(f.GetType.Name <> "DialogForm", Nothing,
                   Sub()
                       CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = fileName
                       CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                   End Sub)
    End Function

    Friend Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType
        Do
            Dim fi As FieldInfo = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If fi IsNot Nothing Then Return fi.GetValue(target)
            t = t.BaseType
        Loop
    End Function

    ' Raises a protected event method of a control, as the mouse would.
    Friend Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ' Makes the cell current and reads its text.
    Friend Function CellText(ByVal w As MainWin, ByVal row As Integer, ByVal col As Integer) As String
        w.Grid.Row = row
        w.Grid.Col = col
        Return w.Grid.Text
    End Function

    ' The mouse over the centre of a grid cell, with the left button down.
    Private Function AtCell(ByVal w As MainWin, ByVal row As Integer, ByVal col As Integer) As MouseEventArgs
        Dim x As Integer = w.Grid.ColWidth(col) \ 30, y As Integer = w.Grid.RowHeight(row) \ 30
        For c As Integer = 0 To col - 1
            x += w.Grid.ColWidth(c) \ 15
        Next
        For r As Integer = 0 To row - 1
            y += w.Grid.RowHeight(r) \ 15
        Next
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ' Clicks a grid cell, or drags from it to another to select the range between them.
    Friend Sub ClickCell(ByVal w As MainWin, ByVal row As Integer, ByVal col As Integer, Optional ByVal twice As Boolean = False, Optional ByVal toRow As Integer = -1, Optional ByVal toCol As Integer = -1)
        Raise(w.Grid, "OnMouseDown", AtCell(w, row, col))
        If toRow >= 0 Then Raise(w.Grid, "OnMouseMove", AtCell(w, toRow, toCol))
        Raise(w.Grid, "OnClick", EventArgs.Empty)
        If twice Then Raise(w.Grid, "OnDoubleClick", EventArgs.Empty)
    End Sub

End Module
