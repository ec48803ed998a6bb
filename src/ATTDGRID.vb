''' <summary>
''' Collects the delimiter, header-row and quoting choices for delimited text, then copies them to
''' Form1 when the form closes. The dropdown handler sets the delimiter, or shows the
''' custom-delimiter box for OTHER; closing reconciles the two.
''' </summary>
Public Class AttDgrid
    Private deLim As String
    Private hasHdrs As Boolean
    Private wrkI As Integer
    Private wrk As String

    Private Sub AttDgrid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ddDelim.SelectedIndex = 0
        deLim = ","
    End Sub
    Private Sub AttDgrid_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        hasHdrs = CheckBox1.Checked
        ' The selection handler never sets a comma, so COMMA is applied again here after any
        ' earlier choice.
        If ddDelim.SelectedItem = "COMMA" Then
            deLim = ","
        End If
        ' The custom box is visible only under OTHER, so its text then overrides the dropdown.
        If TxtDelim.Visible Then
            deLim = TxtDelim.Text
        End If
        Form1.deLim = deLim
        Form1.hasHdrs = hasHdrs
        Form1.inQuotes = qBox.Checked

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub ddDelim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles ddDelim.KeyPress
        ' Discarding every keypress stops typing into the dropdown, so only listed entries can be
        ' chosen.
        e.Handled = True
    End Sub

    Private Sub ddDelim_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddDelim.SelectedIndexChanged
        If ddDelim.SelectedItem = "OTHER" Then
            Button1.Top = 195
            LabDelim.Visible = True
            TxtDelim.Visible = True
            Return
        End If
        wrk = ddDelim.SelectedItem
        If wrk = "TAB" Then
            deLim = vbTab
        End If
        ' Prefix matching accepts any entry that starts with PIPE or TILDE, whatever text follows.
        If Mid(wrk, 1, 4) = "PIPE" Then
            deLim = "|"
        End If
        If Mid(wrk, 1, 5) = "TILDE" Then
            deLim = "~"
        End If
        Button1.Top = 173
        LabDelim.Visible = False
        TxtDelim.Visible = False
    End Sub
End Class
