''' <summary>
''' Shows fixed usage tips for the data grid. At load it builds numbered paragraphs separated by
''' blank lines into one text box, and the keypress handler stops users from typing into it.
''' </summary>
Public Class GridHelp

    Private Sub GridHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim txt As String = ControlChars.NewLine + ControlChars.NewLine
        txt +=
            "1. Drag the screen borders or corner, to expand both the screen and datagrid; " +
            "or, just maximize the screen." + ControlChars.NewLine + ControlChars.NewLine +
            "2. Click a Column Header, to sort the column." + ControlChars.NewLine + ControlChars.NewLine +
            "3. Right-click the Header of a Numeric Column, to display the column total." + ControlChars.NewLine + ControlChars.NewLine +
            "4. Drag mouse over a range of column cells, to display the total." + ControlChars.NewLine + ControlChars.NewLine
        TB1.Text = txt
        TB1.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub TB1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles TB1.KeyPress
        ' Every typed character is discarded, so the help text cannot be edited from the keyboard.
        e.Handled = True
    End Sub
End Class
