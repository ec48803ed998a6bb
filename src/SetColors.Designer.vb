<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetColors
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
        Me.dColor = New System.Windows.Forms.ColorDialog()
        Me.txtGrid = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSelect = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtChar = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHdr = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cGridBack = New System.Windows.Forms.TextBox()
        Me.cGridFore = New System.Windows.Forms.TextBox()
        Me.cSelFore = New System.Windows.Forms.TextBox()
        Me.cSelBack = New System.Windows.Forms.TextBox()
        Me.cCharFore = New System.Windows.Forms.TextBox()
        Me.cCharBack = New System.Windows.Forms.TextBox()
        Me.cHdrFore = New System.Windows.Forms.TextBox()
        Me.cHdrBack = New System.Windows.Forms.TextBox()
        Me.dd1 = New System.Windows.Forms.ComboBox()
        Me.Notes = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(201, 362)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(176, 27)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Submit Custom Colors"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtGrid
        '
        Me.txtGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGrid.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrid.Location = New System.Drawing.Point(291, 37)
        Me.txtGrid.Name = "txtGrid"
        Me.txtGrid.ReadOnly = True
        Me.txtGrid.Size = New System.Drawing.Size(302, 25)
        Me.txtGrid.TabIndex = 4
        Me.txtGrid.Text = "GRID TEXT WILL LOOK LIKE THIS."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(101, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "GRID BACKGROUND:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(101, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "GRID FOREGROUND:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(83, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "SELECT FOREGROUND:"
        '
        'txtSelect
        '
        Me.txtSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelect.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelect.Location = New System.Drawing.Point(291, 116)
        Me.txtSelect.Name = "txtSelect"
        Me.txtSelect.ReadOnly = True
        Me.txtSelect.Size = New System.Drawing.Size(302, 25)
        Me.txtSelect.TabIndex = 8
        Me.txtSelect.Text = "SELECTED TEXT WILL LOOK LIKE THIS. "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(83, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "SELECT BACKGROUND:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Gainsboro
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(39, 217)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(213, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "CHAR SELECT FOREGROUND:"
        '
        'txtChar
        '
        Me.txtChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChar.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChar.Location = New System.Drawing.Point(291, 197)
        Me.txtChar.Name = "txtChar"
        Me.txtChar.ReadOnly = True
        Me.txtChar.Size = New System.Drawing.Size(302, 25)
        Me.txtChar.TabIndex = 12
        Me.txtChar.Text = "SELECTED CHARACTER CURSOR."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Gainsboro
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(39, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(213, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "CHAR SELECT BACKGROUND:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Gainsboro
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 300)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(236, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "HEADER/FOOTER FOREGROUND:"
        '
        'txtHdr
        '
        Me.txtHdr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHdr.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHdr.Location = New System.Drawing.Point(291, 280)
        Me.txtHdr.Name = "txtHdr"
        Me.txtHdr.ReadOnly = True
        Me.txtHdr.Size = New System.Drawing.Size(302, 25)
        Me.txtHdr.TabIndex = 16
        Me.txtHdr.Text = "TEXT IN HEADER AND FOOTER."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Gainsboro
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 269)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(236, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "HEADER/FOOTER BACKGROUND:"
        '
        'cGridBack
        '
        Me.cGridBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cGridBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cGridBack.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cGridBack.Location = New System.Drawing.Point(253, 23)
        Me.cGridBack.Name = "cGridBack"
        Me.cGridBack.ReadOnly = True
        Me.cGridBack.Size = New System.Drawing.Size(32, 25)
        Me.cGridBack.TabIndex = 21
        '
        'cGridFore
        '
        Me.cGridFore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cGridFore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cGridFore.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cGridFore.Location = New System.Drawing.Point(252, 53)
        Me.cGridFore.Name = "cGridFore"
        Me.cGridFore.ReadOnly = True
        Me.cGridFore.Size = New System.Drawing.Size(32, 25)
        Me.cGridFore.TabIndex = 22
        '
        'cSelFore
        '
        Me.cSelFore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cSelFore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cSelFore.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSelFore.Location = New System.Drawing.Point(251, 131)
        Me.cSelFore.Name = "cSelFore"
        Me.cSelFore.ReadOnly = True
        Me.cSelFore.Size = New System.Drawing.Size(32, 25)
        Me.cSelFore.TabIndex = 24
        '
        'cSelBack
        '
        Me.cSelBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cSelBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cSelBack.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSelBack.Location = New System.Drawing.Point(252, 101)
        Me.cSelBack.Name = "cSelBack"
        Me.cSelBack.ReadOnly = True
        Me.cSelBack.Size = New System.Drawing.Size(32, 25)
        Me.cSelBack.TabIndex = 23
        '
        'cCharFore
        '
        Me.cCharFore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cCharFore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cCharFore.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cCharFore.Location = New System.Drawing.Point(250, 213)
        Me.cCharFore.Name = "cCharFore"
        Me.cCharFore.ReadOnly = True
        Me.cCharFore.Size = New System.Drawing.Size(32, 25)
        Me.cCharFore.TabIndex = 26
        '
        'cCharBack
        '
        Me.cCharBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cCharBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cCharBack.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cCharBack.Location = New System.Drawing.Point(251, 183)
        Me.cCharBack.Name = "cCharBack"
        Me.cCharBack.ReadOnly = True
        Me.cCharBack.Size = New System.Drawing.Size(32, 25)
        Me.cCharBack.TabIndex = 25
        '
        'cHdrFore
        '
        Me.cHdrFore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cHdrFore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cHdrFore.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cHdrFore.Location = New System.Drawing.Point(249, 296)
        Me.cHdrFore.Name = "cHdrFore"
        Me.cHdrFore.ReadOnly = True
        Me.cHdrFore.Size = New System.Drawing.Size(32, 25)
        Me.cHdrFore.TabIndex = 28
        '
        'cHdrBack
        '
        Me.cHdrBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cHdrBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cHdrBack.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cHdrBack.Location = New System.Drawing.Point(250, 266)
        Me.cHdrBack.Name = "cHdrBack"
        Me.cHdrBack.ReadOnly = True
        Me.cHdrBack.Size = New System.Drawing.Size(32, 25)
        Me.cHdrBack.TabIndex = 27
        '
        'dd1
        '
        Me.dd1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dd1.FormattingEnabled = True
        Me.dd1.Items.AddRange(New Object() {"Templates:", "Default Colors", "Patriotic Colors"})
        Me.dd1.Location = New System.Drawing.Point(5, 349)
        Me.dd1.Name = "dd1"
        Me.dd1.Size = New System.Drawing.Size(161, 24)
        Me.dd1.TabIndex = 29
        Me.dd1.Text = "Templates:"
        '
        'Notes
        '
        Me.Notes.AutoSize = True
        Me.Notes.BackColor = System.Drawing.Color.Khaki
        Me.Notes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Notes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Notes.Location = New System.Drawing.Point(409, 351)
        Me.Notes.Name = "Notes"
        Me.Notes.Size = New System.Drawing.Size(121, 17)
        Me.Notes.TabIndex = 30
        Me.Notes.Text = "XXXXXXXXXXXXXX"
        '
        'SetColors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(713, 427)
        Me.Controls.Add(Me.Notes)
        Me.Controls.Add(Me.dd1)
        Me.Controls.Add(Me.cHdrFore)
        Me.Controls.Add(Me.cHdrBack)
        Me.Controls.Add(Me.cCharFore)
        Me.Controls.Add(Me.cCharBack)
        Me.Controls.Add(Me.cSelFore)
        Me.Controls.Add(Me.cSelBack)
        Me.Controls.Add(Me.cGridFore)
        Me.Controls.Add(Me.cGridBack)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtHdr)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtChar)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSelect)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtGrid)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetColors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List64"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents dColor As ColorDialog
    Friend WithEvents txtGrid As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSelect As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtChar As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtHdr As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cGridBack As TextBox
    Friend WithEvents cGridFore As TextBox
    Friend WithEvents cSelFore As TextBox
    Friend WithEvents cSelBack As TextBox
    Friend WithEvents cCharFore As TextBox
    Friend WithEvents cCharBack As TextBox
    Friend WithEvents cHdrFore As TextBox
    Friend WithEvents cHdrBack As TextBox
    Friend WithEvents dd1 As ComboBox
    Friend WithEvents Notes As Label
End Class
