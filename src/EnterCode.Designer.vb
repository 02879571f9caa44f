<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterCode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnterCode))
        Me.lblInstruction1 = New System.Windows.Forms.Label
        Me.lblInstruction2 = New System.Windows.Forms.Label
        Me.lstbxContactInfo = New System.Windows.Forms.ListBox
        Me.lblPCCode = New System.Windows.Forms.Label
        Me.lblInstruction3 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblInstruction1
        '
        Me.lblInstruction1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblInstruction1.Location = New System.Drawing.Point(11, 9)
        Me.lblInstruction1.Name = "lblInstruction1"
        Me.lblInstruction1.Size = New System.Drawing.Size(413, 28)
        Me.lblInstruction1.TabIndex = 0
        Me.lblInstruction1.Text = "The Examiner program is locked!"
        '
        'lblInstruction2
        '
        Me.lblInstruction2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction2.Location = New System.Drawing.Point(12, 37)
        Me.lblInstruction2.Name = "lblInstruction2"
        Me.lblInstruction2.Size = New System.Drawing.Size(413, 41)
        Me.lblInstruction2.TabIndex = 1
        Me.lblInstruction2.Text = "To unlock the program please contact Contoso Instruments and provide them with the fol" & _
            "lowing PC ID:"
        '
        'lstbxContactInfo
        '
        Me.lstbxContactInfo.FormattingEnabled = True
        Me.lstbxContactInfo.Items.AddRange(New Object() {"12 Sample Street", "–Exampleville 10000 Sampleland", "", "Tel: 0000 000 0000001", "Fax: 0000 000 0000002"})
        Me.lstbxContactInfo.Location = New System.Drawing.Point(15, 190)
        Me.lstbxContactInfo.Name = "lstbxContactInfo"
        Me.lstbxContactInfo.Size = New System.Drawing.Size(174, 69)
        Me.lstbxContactInfo.TabIndex = 2
        '
        'lblPCCode
        '
        Me.lblPCCode.BackColor = System.Drawing.Color.White
        Me.lblPCCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPCCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCCode.Location = New System.Drawing.Point(15, 82)
        Me.lblPCCode.Name = "lblPCCode"
        Me.lblPCCode.Size = New System.Drawing.Size(409, 20)
        Me.lblPCCode.TabIndex = 3
        Me.lblPCCode.Text = "PC ID:"
        Me.lblPCCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInstruction3
        '
        Me.lblInstruction3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction3.Location = New System.Drawing.Point(12, 113)
        Me.lblInstruction3.Name = "lblInstruction3"
        Me.lblInstruction3.Size = New System.Drawing.Size(413, 41)
        Me.lblInstruction3.TabIndex = 4
        Me.lblInstruction3.Text = "Contoso Instruments will provide you with an Unlock Code.  Enter the Unlock Code into " & _
            "the boxes below:"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(323, 157)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(101, 25)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt1.Location = New System.Drawing.Point(15, 157)
        Me.txt1.MaxLength = 2
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(30, 20)
        Me.txt1.TabIndex = 14
        Me.txt1.Text = "  "
        '
        'txt2
        '
        Me.txt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt2.Location = New System.Drawing.Point(51, 157)
        Me.txt2.MaxLength = 2
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(30, 20)
        Me.txt2.TabIndex = 15
        Me.txt2.Text = "  "
        '
        'txt4
        '
        Me.txt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt4.Location = New System.Drawing.Point(123, 157)
        Me.txt4.MaxLength = 2
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(30, 20)
        Me.txt4.TabIndex = 17
        Me.txt4.Text = "  "
        '
        'txt3
        '
        Me.txt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt3.Location = New System.Drawing.Point(87, 157)
        Me.txt3.MaxLength = 2
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(30, 20)
        Me.txt3.TabIndex = 16
        Me.txt3.Text = "  "
        '
        'txt8
        '
        Me.txt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt8.Location = New System.Drawing.Point(267, 157)
        Me.txt8.MaxLength = 2
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(30, 20)
        Me.txt8.TabIndex = 21
        Me.txt8.Text = "  "
        '
        'txt7
        '
        Me.txt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt7.Location = New System.Drawing.Point(231, 157)
        Me.txt7.MaxLength = 2
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(30, 20)
        Me.txt7.TabIndex = 20
        Me.txt7.Text = "  "
        '
        'txt6
        '
        Me.txt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt6.Location = New System.Drawing.Point(195, 157)
        Me.txt6.MaxLength = 2
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(30, 20)
        Me.txt6.TabIndex = 19
        Me.txt6.Text = "  "
        '
        'txt5
        '
        Me.txt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt5.Location = New System.Drawing.Point(159, 157)
        Me.txt5.MaxLength = 2
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(30, 20)
        Me.txt5.TabIndex = 18
        Me.txt5.Text = "  "
        '
        'EnterCode
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(438, 271)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblInstruction3)
        Me.Controls.Add(Me.lblPCCode)
        Me.Controls.Add(Me.lstbxContactInfo)
        Me.Controls.Add(Me.lblInstruction2)
        Me.Controls.Add(Me.lblInstruction1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EnterCode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Unlock Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInstruction1 As System.Windows.Forms.Label
    Friend WithEvents lblInstruction2 As System.Windows.Forms.Label
    Friend WithEvents lstbxContactInfo As System.Windows.Forms.ListBox
    Friend WithEvents lblPCCode As System.Windows.Forms.Label
    Friend WithEvents lblInstruction3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
End Class
