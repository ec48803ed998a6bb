<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttDgrid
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
        Me.Label1x = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ddDelim = New System.Windows.Forms.ComboBox()
        Me.LabDelim = New System.Windows.Forms.Label()
        Me.TxtDelim = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(167, 173)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 27)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1x
        '
        Me.Label1x.AutoSize = True
        Me.Label1x.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1x.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1x.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1x.Location = New System.Drawing.Point(124, 9)
        Me.Label1x.Name = "Label1x"
        Me.Label1x.Size = New System.Drawing.Size(185, 20)
        Me.Label1x.TabIndex = 6
        Me.Label1x.Text = "IMPORT  TO  DATAGRID"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(43, 62)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(307, 22)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "FIRST ROW CONTAINS FIELD NAMES:"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ddDelim
        '
        Me.ddDelim.BackColor = System.Drawing.Color.Khaki
        Me.ddDelim.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ddDelim.FormattingEnabled = True
        Me.ddDelim.Items.AddRange(New Object() {"COMMA", "TAB", "PIPE (|)", "TILDE (~)", "OTHER"})
        Me.ddDelim.Location = New System.Drawing.Point(216, 120)
        Me.ddDelim.Name = "ddDelim"
        Me.ddDelim.Size = New System.Drawing.Size(111, 23)
        Me.ddDelim.TabIndex = 3
        '
        'LabDelim
        '
        Me.LabDelim.AutoSize = True
        Me.LabDelim.BackColor = System.Drawing.Color.Gainsboro
        Me.LabDelim.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabDelim.Location = New System.Drawing.Point(63, 155)
        Me.LabDelim.Name = "LabDelim"
        Me.LabDelim.Size = New System.Drawing.Size(151, 18)
        Me.LabDelim.TabIndex = 4
        Me.LabDelim.Text = "ENTER DELIMITER:"
        Me.LabDelim.Visible = False
        '
        'TxtDelim
        '
        Me.TxtDelim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDelim.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDelim.Location = New System.Drawing.Point(216, 152)
        Me.TxtDelim.MaxLength = 1
        Me.TxtDelim.Name = "TxtDelim"
        Me.TxtDelim.Size = New System.Drawing.Size(34, 25)
        Me.TxtDelim.TabIndex = 4
        Me.TxtDelim.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(53, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "SELECT DELIMITER:"
        '
        'qBox
        '
        Me.qBox.AutoSize = True
        Me.qBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.qBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qBox.Location = New System.Drawing.Point(48, 90)
        Me.qBox.Name = "qBox"
        Me.qBox.Size = New System.Drawing.Size(301, 22)
        Me.qBox.TabIndex = 2
        Me.qBox.Text = "FIELDS ARE ENCLOSED IN QUOTES:"
        Me.qBox.UseVisualStyleBackColor = True
        '
        'AttDgrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(423, 256)
        Me.Controls.Add(Me.qBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtDelim)
        Me.Controls.Add(Me.LabDelim)
        Me.Controls.Add(Me.ddDelim)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label1x)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AttDgrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List64"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents Label1x As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents ddDelim As ComboBox
    Friend WithEvents LabDelim As Label
    Friend WithEvents TxtDelim As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents qBox As CheckBox
End Class
