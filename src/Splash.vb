Option Strict On
Option Explicit On 
Public Class Splash

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

	End Sub

	Private State As Integer
	Private Counter As Integer

	Private Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As Long) As Long

	'This procedure controls the opacity (transparency) level of the form as it 
	'transitions from invisible to semi-transparent to opaque.

	Private Sub tmrOpacity_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrOpacity.Elapsed
		'Wait a few ticks before fading in.
		If State = 0 Then
			Counter += 1
			' 20 ticks at 50 ms is about one second before the sound and fade-in.
			If Counter = 20 Then
				Counter = 0
				State = 1

				PlayWav("ExaminerStartup.wav")
			End If
		End If

		'Increase opacity level (Fade In)
		If State = 1 Then
            ' Opacity stops at 1, so 0.045 per 50 ms tick reaches full opacity after 23 ticks,
            ' about 1.15 seconds.
            Opacity += 0.045
            If Opacity >= 1 Then
                State = 2
            End If
        End If

		'Wait a couple of seconds before fading out
		If State = 2 Then
			Counter += 1
			' 45 ticks at 50 ms keeps the splash fully opaque for about 2.25 seconds.
			If Counter = 45 Then
				Counter = 0
				State = 3
			End If
		End If

		'Reduce the forms visibility
		If State = 3 Then
            ' Fading out at 0.03 per tick takes 34 ticks, about 1.7 seconds.
            Opacity -= 0.03
            If Opacity <= 0 Then
                State = 4
                Visible = False
                tmrOpacity.Enabled = False
            End If
        End If

		Application.DoEvents()

	End Sub

	Private Sub Splash_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		PictureBox1.Width = Width
		PictureBox1.Height = Height
		Refresh()
	End Sub

	Private Sub Splash_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		tmrOpacity.Enabled = True
	End Sub

End Class
