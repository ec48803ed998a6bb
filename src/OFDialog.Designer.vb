<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OFDialog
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
        Me.OpenFil = New System.Windows.Forms.OpenFileDialog()
        Me.ButtBrw = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtFile = New System.Windows.Forms.TextBox()
        Me.ButtSubmit = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddEncode = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CurrDir = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OpenFil
        '
        Me.OpenFil.InitialDirectory = "C:\"
        '
        'ButtBrw
        '
        Me.ButtBrw.BackColor = System.Drawing.Color.Blue
        Me.ButtBrw.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtBrw.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtBrw.ForeColor = System.Drawing.Color.White
        Me.ButtBrw.Location = New System.Drawing.Point(198, 30)
        Me.ButtBrw.Name = "ButtBrw"
        Me.ButtBrw.Size = New System.Drawing.Size(212, 33)
        Me.ButtBrw.TabIndex = 2
        Me.ButtBrw.Text = "BROWSE  FILES "
        Me.ButtBrw.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(255, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "FILENAME, or COMPLETE FILEPATH:"
        '
        'TxtFile
        '
        Me.TxtFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFile.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFile.Location = New System.Drawing.Point(256, 122)
        Me.TxtFile.Name = "TxtFile"
        Me.TxtFile.Size = New System.Drawing.Size(303, 25)
        Me.TxtFile.TabIndex = 1
        '
        'ButtSubmit
        '
        Me.ButtSubmit.BackColor = System.Drawing.Color.White
        Me.ButtSubmit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtSubmit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtSubmit.Location = New System.Drawing.Point(256, 175)
        Me.ButtSubmit.Name = "ButtSubmit"
        Me.ButtSubmit.Size = New System.Drawing.Size(95, 30)
        Me.ButtSubmit.TabIndex = 5
        Me.ButtSubmit.Text = "SUBMIT"
        Me.ButtSubmit.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(112, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "SELECT ENCODING:"
        Me.Label2.Visible = False
        '
        'ddEncode
        '
        Me.ddEncode.BackColor = System.Drawing.Color.Khaki
        Me.ddEncode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ddEncode.FormattingEnabled = True
        Me.ddEncode.Items.AddRange(New Object() {"ASCII", "UTF7", "UTF8", "UTF32", "UNICODE"})
        Me.ddEncode.Location = New System.Drawing.Point(256, 153)
        Me.ddEncode.Name = "ddEncode"
        Me.ddEncode.Size = New System.Drawing.Size(95, 23)
        Me.ddEncode.TabIndex = 7
        Me.ddEncode.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(91, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "CURRENT DIRECTORY:"
        '
        'CurrDir
        '
        Me.CurrDir.BackColor = System.Drawing.Color.Khaki
        Me.CurrDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CurrDir.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrDir.Location = New System.Drawing.Point(256, 89)
        Me.CurrDir.Name = "CurrDir"
        Me.CurrDir.Size = New System.Drawing.Size(303, 25)
        Me.CurrDir.TabIndex = 10
        '
        'OFDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(600, 250)
        Me.Controls.Add(Me.CurrDir)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ddEncode)
        Me.Controls.Add(Me.ButtSubmit)
        Me.Controls.Add(Me.TxtFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtBrw)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OFDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFil As OpenFileDialog
    Friend WithEvents ButtBrw As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TxtFile As TextBox
    Friend WithEvents ButtSubmit As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ddEncode As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CurrDir As TextBox
End Class
