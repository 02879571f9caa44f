<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Three3D
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Pe3do1 As Gigasoft.ProEssentials.Pe3do
	Friend WithEvents frmOptions As System.Windows.Forms.GroupBox
	Friend WithEvents cmdRefresh As System.Windows.Forms.Button
	Friend WithEvents optSurfacePolyBorders As System.Windows.Forms.CheckBox
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents tmrFadeIn As System.Windows.Forms.Timer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Three3D))
		Me.Pe3do1 = New Gigasoft.ProEssentials.Pe3do
		Me.frmOptions = New System.Windows.Forms.GroupBox
		Me.optSurfacePolyBorders = New System.Windows.Forms.CheckBox
		Me.cmdRefresh = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.tmrFadeIn = New System.Windows.Forms.Timer(Me.components)
		Me.frmOptions.SuspendLayout()
		Me.SuspendLayout()
		'
		'Pe3do1
		'
		Me.Pe3do1.Location = New System.Drawing.Point(8, 48)
		Me.Pe3do1.Name = "Pe3do1"
		Me.Pe3do1.Size = New System.Drawing.Size(504, 384)
		Me.Pe3do1.TabIndex = 0
		'
		'frmOptions
		'
		Me.frmOptions.Controls.Add(Me.optSurfacePolyBorders)
		Me.frmOptions.Controls.Add(Me.cmdRefresh)
		Me.frmOptions.Location = New System.Drawing.Point(8, 0)
		Me.frmOptions.Name = "frmOptions"
		Me.frmOptions.Size = New System.Drawing.Size(280, 48)
		Me.frmOptions.TabIndex = 1
		Me.frmOptions.TabStop = False
		'
		'optSurfacePolyBorders
		'
		Me.optSurfacePolyBorders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optSurfacePolyBorders.Location = New System.Drawing.Point(8, 12)
		Me.optSurfacePolyBorders.Name = "optSurfacePolyBorders"
		Me.optSurfacePolyBorders.Size = New System.Drawing.Size(160, 30)
		Me.optSurfacePolyBorders.TabIndex = 1
		Me.optSurfacePolyBorders.Text = "Surface Polygon Borders"
		'
		'cmdRefresh
		'
		Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRefresh.Location = New System.Drawing.Point(184, 16)
		Me.cmdRefresh.Name = "cmdRefresh"
		Me.cmdRefresh.Size = New System.Drawing.Size(80, 24)
		Me.cmdRefresh.TabIndex = 0
		Me.cmdRefresh.Text = "REFRESH"
		'
		'cmdPrint
		'
		Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.Location = New System.Drawing.Point(320, 16)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(96, 24)
		Me.cmdPrint.TabIndex = 2
		Me.cmdPrint.Text = "PRINT"
		'
		'tmrFadeIn
		'
		Me.tmrFadeIn.Enabled = True
		Me.tmrFadeIn.Interval = 50
		'
		'Three3D
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(688, 450)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.frmOptions)
		Me.Controls.Add(Me.Pe3do1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimizeBox = False
		Me.Name = "Three3D"
		Me.Opacity = 0
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Examiner 3D Plot"
		Me.frmOptions.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
