<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Hdr = New System.Windows.Forms.Label()
        Me.Ftr = New System.Windows.Forms.TextBox()
        Me.FtrKeys = New System.Windows.Forms.TextBox()
        Me.rtBox = New System.Windows.Forms.RichTextBox()
        Me.LinNoT = New System.Windows.Forms.TextBox()
        Me.LinNoB = New System.Windows.Forms.TextBox()
        Me.DateAndSize = New System.Windows.Forms.TextBox()
        Me.LabLoading = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Hdr
        '
        Me.Hdr.BackColor = System.Drawing.Color.Red
        Me.Hdr.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hdr.ForeColor = System.Drawing.Color.White
        Me.Hdr.Location = New System.Drawing.Point(0, 0)
        Me.Hdr.Name = "Hdr"
        Me.Hdr.Size = New System.Drawing.Size(971, 25)
        Me.Hdr.TabIndex = 5
        Me.Hdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ftr
        '
        Me.Ftr.BackColor = System.Drawing.Color.Red
        Me.Ftr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Ftr.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ftr.ForeColor = System.Drawing.SystemColors.Window
        Me.Ftr.Location = New System.Drawing.Point(0, 603)
        Me.Ftr.Multiline = True
        Me.Ftr.Name = "Ftr"
        Me.Ftr.ReadOnly = True
        Me.Ftr.ShortcutsEnabled = False
        Me.Ftr.Size = New System.Drawing.Size(971, 25)
        Me.Ftr.TabIndex = 6
        Me.Ftr.Text = "x"
        '
        'FtrKeys
        '
        Me.FtrKeys.BackColor = System.Drawing.Color.Red
        Me.FtrKeys.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FtrKeys.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FtrKeys.ForeColor = System.Drawing.SystemColors.Window
        Me.FtrKeys.Location = New System.Drawing.Point(800, 611)
        Me.FtrKeys.Name = "FtrKeys"
        Me.FtrKeys.ReadOnly = True
        Me.FtrKeys.ShortcutsEnabled = False
        Me.FtrKeys.Size = New System.Drawing.Size(130, 14)
        Me.FtrKeys.TabIndex = 9
        Me.FtrKeys.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rtBox
        '
        Me.rtBox.BackColor = System.Drawing.Color.Blue
        Me.rtBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtBox.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtBox.ForeColor = System.Drawing.Color.White
        Me.rtBox.HideSelection = False
        Me.rtBox.Location = New System.Drawing.Point(0, 25)
        Me.rtBox.Name = "rtBox"
        Me.rtBox.ReadOnly = True
        Me.rtBox.Size = New System.Drawing.Size(971, 580)
        Me.rtBox.TabIndex = 1
        Me.rtBox.Text = ""
        Me.rtBox.WordWrap = False
        '
        'LinNoT
        '
        Me.LinNoT.BackColor = System.Drawing.Color.Red
        Me.LinNoT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LinNoT.Font = New System.Drawing.Font("Lucida Console", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinNoT.ForeColor = System.Drawing.SystemColors.Window
        Me.LinNoT.Location = New System.Drawing.Point(360, 4)
        Me.LinNoT.Name = "LinNoT"
        Me.LinNoT.ShortcutsEnabled = False
        Me.LinNoT.Size = New System.Drawing.Size(300, 16)
        Me.LinNoT.TabIndex = 13
        '
        'LinNoB
        '
        Me.LinNoB.BackColor = System.Drawing.Color.Red
        Me.LinNoB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LinNoB.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LinNoB.ForeColor = System.Drawing.SystemColors.Window
        Me.LinNoB.Location = New System.Drawing.Point(3, 608)
        Me.LinNoB.Name = "LinNoB"
        Me.LinNoB.ShortcutsEnabled = False
        Me.LinNoB.Size = New System.Drawing.Size(450, 14)
        Me.LinNoB.TabIndex = 14
        '
        'DateAndSize
        '
        Me.DateAndSize.BackColor = System.Drawing.Color.Red
        Me.DateAndSize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DateAndSize.Font = New System.Drawing.Font("Lucida Console", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateAndSize.ForeColor = System.Drawing.SystemColors.Window
        Me.DateAndSize.Location = New System.Drawing.Point(664, 3)
        Me.DateAndSize.Name = "DateAndSize"
        Me.DateAndSize.ShortcutsEnabled = False
        Me.DateAndSize.Size = New System.Drawing.Size(288, 16)
        Me.DateAndSize.TabIndex = 15
        '
        'LabLoading
        '
        Me.LabLoading.AutoSize = True
        Me.LabLoading.BackColor = System.Drawing.Color.Khaki
        Me.LabLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabLoading.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLoading.Location = New System.Drawing.Point(295, 283)
        Me.LabLoading.Name = "LabLoading"
        Me.LabLoading.Size = New System.Drawing.Size(58, 20)
        Me.LabLoading.TabIndex = 16
        Me.LabLoading.Text = "Label1"
        Me.LabLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabLoading.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 629)
        Me.Controls.Add(Me.LabLoading)
        Me.Controls.Add(Me.DateAndSize)
        Me.Controls.Add(Me.LinNoB)
        Me.Controls.Add(Me.LinNoT)
        Me.Controls.Add(Me.rtBox)
        Me.Controls.Add(Me.FtrKeys)
        Me.Controls.Add(Me.Ftr)
        Me.Controls.Add(Me.Hdr)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "List64    Sample Soft"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Hdr As System.Windows.Forms.Label
    Friend WithEvents Ftr As System.Windows.Forms.TextBox
    Friend WithEvents FtrKeys As System.Windows.Forms.TextBox
    Friend WithEvents rtBox As System.Windows.Forms.RichTextBox
    Friend WithEvents LinNoT As System.Windows.Forms.TextBox
    Friend WithEvents LinNoB As System.Windows.Forms.TextBox
    Friend WithEvents DateAndSize As System.Windows.Forms.TextBox
    Friend WithEvents LabLoading As System.Windows.Forms.Label

End Class
