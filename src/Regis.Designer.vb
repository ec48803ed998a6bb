<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Regis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TxtBoa = New System.Windows.Forms.TextBox()
        Me.TxtReq = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtBrand = New System.Windows.Forms.TextBox()
        Me.ButtUp = New System.Windows.Forms.Button()
        Me.ButtPc1 = New System.Windows.Forms.Button()
        Me.ButtPc25 = New System.Windows.Forms.Button()
        Me.LabReg = New System.Windows.Forms.Label()
        Me.TxtMachine = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(160, 128)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 27)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'TxtBoa
        '
        Me.TxtBoa.BackColor = System.Drawing.Color.Khaki
        Me.TxtBoa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBoa.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBoa.Location = New System.Drawing.Point(297, 22)
        Me.TxtBoa.Multiline = True
        Me.TxtBoa.Name = "TxtBoa"
        Me.TxtBoa.ReadOnly = True
        Me.TxtBoa.Size = New System.Drawing.Size(206, 89)
        Me.TxtBoa.TabIndex = 8
        '
        'TxtReq
        '
        Me.TxtReq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReq.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReq.Location = New System.Drawing.Point(196, 48)
        Me.TxtReq.Name = "TxtReq"
        Me.TxtReq.ReadOnly = True
        Me.TxtReq.Size = New System.Drawing.Size(81, 25)
        Me.TxtReq.TabIndex = 9
        Me.TxtReq.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(51, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "BRAND REQUEST#:"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(71, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ENTER BRAND#:"
        Me.Label2.Visible = False
        '
        'TxtBrand
        '
        Me.TxtBrand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBrand.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtBrand.Location = New System.Drawing.Point(196, 79)
        Me.TxtBrand.Name = "TxtBrand"
        Me.TxtBrand.Size = New System.Drawing.Size(81, 25)
        Me.TxtBrand.TabIndex = 0
        Me.TxtBrand.Visible = False
        '
        'ButtUp
        '
        Me.ButtUp.BackColor = System.Drawing.Color.White
        Me.ButtUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtUp.Location = New System.Drawing.Point(357, 172)
        Me.ButtUp.Name = "ButtUp"
        Me.ButtUp.Size = New System.Drawing.Size(128, 27)
        Me.ButtUp.TabIndex = 14
        Me.ButtUp.Text = "EXIT"
        Me.ButtUp.UseVisualStyleBackColor = False
        Me.ButtUp.Visible = False
        '
        'ButtPc1
        '
        Me.ButtPc1.BackColor = System.Drawing.Color.White
        Me.ButtPc1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtPc1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtPc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtPc1.Location = New System.Drawing.Point(125, 139)
        Me.ButtPc1.Name = "ButtPc1"
        Me.ButtPc1.Size = New System.Drawing.Size(181, 27)
        Me.ButtPc1.TabIndex = 0
        Me.ButtPc1.Text = "INSTALL 1ST PC"
        Me.ButtPc1.UseVisualStyleBackColor = False
        '
        'ButtPc25
        '
        Me.ButtPc25.BackColor = System.Drawing.Color.White
        Me.ButtPc25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtPc25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtPc25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtPc25.Location = New System.Drawing.Point(125, 172)
        Me.ButtPc25.Name = "ButtPc25"
        Me.ButtPc25.Size = New System.Drawing.Size(181, 27)
        Me.ButtPc25.TabIndex = 1
        Me.ButtPc25.Text = "INSTALL PC'S 2-5"
        Me.ButtPc25.UseVisualStyleBackColor = False
        '
        'LabReg
        '
        Me.LabReg.AutoSize = True
        Me.LabReg.BackColor = System.Drawing.Color.Khaki
        Me.LabReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabReg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabReg.Location = New System.Drawing.Point(99, 172)
        Me.LabReg.Name = "LabReg"
        Me.LabReg.Size = New System.Drawing.Size(174, 17)
        Me.LabReg.TabIndex = 15
        Me.LabReg.Text = "    (ALREADY  REGISTERED)     "
        Me.LabReg.Visible = False
        '
        'TxtMachine
        '
        Me.TxtMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtMachine.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtMachine.Location = New System.Drawing.Point(282, 239)
        Me.TxtMachine.Name = "TxtMachine"
        Me.TxtMachine.Size = New System.Drawing.Size(176, 25)
        Me.TxtMachine.TabIndex = 16
        Me.TxtMachine.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(66, 242)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(211, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "NAME OF 1ST  PC INSTALLED:"
        Me.Label3.Visible = False
        '
        'Regis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(527, 271)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtMachine)
        Me.Controls.Add(Me.LabReg)
        Me.Controls.Add(Me.ButtPc25)
        Me.Controls.Add(Me.ButtPc1)
        Me.Controls.Add(Me.ButtUp)
        Me.Controls.Add(Me.TxtBrand)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtReq)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtBoa)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Regis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List64 - Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TxtBoa As System.Windows.Forms.TextBox
    Friend WithEvents TxtReq As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtBrand As System.Windows.Forms.TextBox
    Friend WithEvents ButtUp As System.Windows.Forms.Button
    Friend WithEvents ButtPc1 As System.Windows.Forms.Button
    Friend WithEvents ButtPc25 As System.Windows.Forms.Button
    Friend WithEvents LabReg As System.Windows.Forms.Label
    Friend WithEvents TxtMachine As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
