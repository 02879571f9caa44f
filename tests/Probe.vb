<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class Probe
    <Test>
    Public Sub StartMain()
        Examiner.Global.SavedSettings = New Examiner.XmlSettings
        Dim w As New Examiner.MainWin
        w.FirstTime = True
        w.Show()
        w.Activate()
        Dim t0 = Environment.TickCount
        Do While Environment.TickCount - t0 < 4000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Console.WriteLine("Status: " & w.StatusBar.Panels(0).Text & " Opacity " & w.Opacity & " grid " & w.Grid.Rows & "x" & w.Grid.Cols & " text(0,0)=" & w.Grid.Text)
        For Each f As Form In Application.OpenForms
            Console.WriteLine("open: " & f.GetType.FullName)
        Next
        w.Close()
    End Sub
End Class
