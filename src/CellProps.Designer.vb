Partial Class CellProps
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCoord As System.Windows.Forms.Label
    Friend WithEvents lblCoordinate As System.Windows.Forms.Label
    Friend WithEvents lblSoil As System.Windows.Forms.Label
    Friend WithEvents lblScaled As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtSoilData As System.Windows.Forms.TextBox
    Friend WithEvents lblSoilDataScaled As System.Windows.Forms.Label
    Friend WithEvents lblRowCol As System.Windows.Forms.Label
    Friend WithEvents lblTargetDepth As System.Windows.Forms.Label
    Friend WithEvents lblTrgtDpth As System.Windows.Forms.Label
    Friend WithEvents lblMeters As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CellProps))
        Me.lblCoord = New System.Windows.Forms.Label()
        Me.lblCoordinate = New System.Windows.Forms.Label()
        Me.lblSoil = New System.Windows.Forms.Label()
        Me.lblScaled = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtSoilData = New System.Windows.Forms.TextBox()
        Me.lblSoilDataScaled = New System.Windows.Forms.Label()
        Me.lblRowCol = New System.Windows.Forms.Label()
        Me.lblTargetDepth = New System.Windows.Forms.Label()
        Me.lblTrgtDpth = New System.Windows.Forms.Label()
        Me.lblMeters = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCoord
        '
        Me.lblCoord.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoord.Location = New System.Drawing.Point(8, 8)
        Me.lblCoord.Name = "lblCoord"
        Me.lblCoord.Size = New System.Drawing.Size(112, 16)
        Me.lblCoord.TabIndex = 0
        Me.lblCoord.Text = "Grid Coordinate:"
        '
        'lblCoordinate
        '
        Me.lblCoordinate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCoordinate.Location = New System.Drawing.Point(8, 40)
        Me.lblCoordinate.Name = "lblCoordinate"
        Me.lblCoordinate.Size = New System.Drawing.Size(96, 18)
        Me.lblCoordinate.TabIndex = 1
        '
        'lblSoil
        '
        Me.lblSoil.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoil.Location = New System.Drawing.Point(8, 64)
        Me.lblSoil.Name = "lblSoil"
        Me.lblSoil.Size = New System.Drawing.Size(112, 16)
        Me.lblSoil.TabIndex = 2
        Me.lblSoil.Text = "Soil Data:"
        '
        'lblScaled
        '
        Me.lblScaled.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScaled.Location = New System.Drawing.Point(8, 104)
        Me.lblScaled.Name = "lblScaled"
        Me.lblScaled.Size = New System.Drawing.Size(112, 16)
        Me.lblScaled.TabIndex = 4
        Me.lblScaled.Text = "Soil Data Scaled:"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(144, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(144, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'txtSoilData
        '
        Me.txtSoilData.Location = New System.Drawing.Point(8, 80)
        Me.txtSoilData.Name = "txtSoilData"
        Me.txtSoilData.Size = New System.Drawing.Size(96, 20)
        Me.txtSoilData.TabIndex = 8
        '
        'lblSoilDataScaled
        '
        Me.lblSoilDataScaled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoilDataScaled.Location = New System.Drawing.Point(8, 120)
        Me.lblSoilDataScaled.Name = "lblSoilDataScaled"
        Me.lblSoilDataScaled.Size = New System.Drawing.Size(96, 18)
        Me.lblSoilDataScaled.TabIndex = 9
        '
        'lblRowCol
        '
        Me.lblRowCol.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowCol.Location = New System.Drawing.Point(8, 24)
        Me.lblRowCol.Name = "lblRowCol"
        Me.lblRowCol.Size = New System.Drawing.Size(112, 16)
        Me.lblRowCol.TabIndex = 10
        Me.lblRowCol.Text = "(Row,Col)"
        '
        'lblTargetDepth
        '
        Me.lblTargetDepth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTargetDepth.Location = New System.Drawing.Point(8, 160)
        Me.lblTargetDepth.Name = "lblTargetDepth"
        Me.lblTargetDepth.Size = New System.Drawing.Size(96, 18)
        Me.lblTargetDepth.TabIndex = 12
        '
        'lblTrgtDpth
        '
        Me.lblTrgtDpth.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrgtDpth.Location = New System.Drawing.Point(8, 144)
        Me.lblTrgtDpth.Name = "lblTrgtDpth"
        Me.lblTrgtDpth.Size = New System.Drawing.Size(112, 16)
        Me.lblTrgtDpth.TabIndex = 11
        Me.lblTrgtDpth.Text = "Target Depth:"
        '
        'lblMeters
        '
        Me.lblMeters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeters.Location = New System.Drawing.Point(104, 160)
        Me.lblMeters.Name = "lblMeters"
        Me.lblMeters.Size = New System.Drawing.Size(128, 16)
        Me.lblMeters.TabIndex = 13
        Me.lblMeters.Text = "meters"
        '
        'CellProps
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(242, 188)
        Me.Controls.Add(Me.lblMeters)
        Me.Controls.Add(Me.lblTargetDepth)
        Me.Controls.Add(Me.lblTrgtDpth)
        Me.Controls.Add(Me.lblRowCol)
        Me.Controls.Add(Me.lblSoilDataScaled)
        Me.Controls.Add(Me.txtSoilData)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblScaled)
        Me.Controls.Add(Me.lblSoil)
        Me.Controls.Add(Me.lblCoordinate)
        Me.Controls.Add(Me.lblCoord)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CellProps"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cell Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
