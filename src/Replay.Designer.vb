<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Replay
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnRewind As System.Windows.Forms.Button
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Replay))
        Me.btnPause = New System.Windows.Forms.Button
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRewind = New System.Windows.Forms.Button
        Me.btnPlay = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnPause
        '
        Me.btnPause.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnPause.Enabled = False
        Me.btnPause.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPause.ImageIndex = 0
        Me.btnPause.ImageList = Me.ImageList
        Me.btnPause.Location = New System.Drawing.Point(96, 0)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(48, 40)
        Me.btnPause.TabIndex = 0
        '
        'ImageList
        '
        Me.ImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnRewind
        '
        Me.btnRewind.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnRewind.Enabled = False
        Me.btnRewind.ImageIndex = 2
        Me.btnRewind.ImageList = Me.ImageList
        Me.btnRewind.Location = New System.Drawing.Point(0, 0)
        Me.btnRewind.Name = "btnRewind"
        Me.btnRewind.Size = New System.Drawing.Size(48, 40)
        Me.btnRewind.TabIndex = 1
        '
        'btnPlay
        '
        Me.btnPlay.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnPlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlay.ImageIndex = 1
        Me.btnPlay.ImageList = Me.ImageList
        Me.btnPlay.Location = New System.Drawing.Point(48, 0)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(48, 40)
        Me.btnPlay.TabIndex = 3
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnStop.Enabled = False
        Me.btnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.ImageIndex = 3
        Me.btnStop.ImageList = Me.ImageList
        Me.btnStop.Location = New System.Drawing.Point(144, 0)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(48, 40)
        Me.btnStop.TabIndex = 4
        '
        'Replay
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(192, 40)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnRewind)
        Me.Controls.Add(Me.btnPause)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Replay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Replay"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
