''' <summary>
''' Replay toolbar form whose four buttons each do two jobs: show a pressed image while the mouse is
''' down, and publish a command. Mouse-down and mouse-up swap each button's ImageIndex to give the
''' pressed look. Click handlers write a REPLAY_ constant into the shared global gReplayCommand,
''' which is the only channel between this form and the replay code. Closing the form writes
''' REPLAY_CLOSED to the same variable.
''' </summary>
Public Class Replay
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnRewind_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRewind.MouseDown
        ' Images at indexes 0–3 are released states and 4–7 are pressed. Each button's pair
        ' differs by 4: pause 0/4, play 1/5, rewind 2/6, stop 3/7.
        btnRewind.ImageIndex = 6
    End Sub

    Private Sub btnRewind_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRewind.MouseUp
        btnRewind.ImageIndex = 2
    End Sub

    Private Sub btnPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlay.MouseDown
        btnPlay.ImageIndex = 5
    End Sub

    Private Sub btnPlay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlay.MouseUp
        btnPlay.ImageIndex = 1
    End Sub

    Private Sub btnPause_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPause.MouseDown
        btnPause.ImageIndex = 4
    End Sub

    Private Sub btnPause_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPause.MouseUp
        btnPause.ImageIndex = 0
    End Sub

    Private Sub btnStop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStop.MouseDown
        btnStop.ImageIndex = 7
    End Sub

    Private Sub btnStop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStop.MouseUp
        btnStop.ImageIndex = 3
    End Sub

    Private Sub btnRewind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRewind.Click
        ' gReplayCommand holds only the latest command. A second click before the replay side
        ' reads it replaces the first, so that command is lost.
        gReplayCommand = REPLAY_REWIND

    End Sub

    Private Sub btnPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        gReplayCommand = REPLAY_PLAY

    End Sub

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.Click
        gReplayCommand = REPLAY_PAUSE

    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        gReplayCommand = REPLAY_STOP


    End Sub



    ''' <summary>
    ''' Setting REPLAY_CLOSED tells the replay side the toolbar is gone, overwriting whatever command
    ''' was last set.
    ''' </summary>
    Private Sub Replay_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        gReplayCommand = REPLAY_CLOSED
    End Sub
End Class
