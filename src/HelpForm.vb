''' <summary>
''' Builds a two-column table of commands and their descriptions, binds it to a grid, and restyles
''' the grid's header cells and selection colors through its formatting and painting handlers.
''' Loading also fills a text box with contact text. The other handlers close the form, try to open
''' the default mail client and show a message dialog if that fails, and open a registration dialog
''' modally.
''' </summary>
Public Class HelpForm
    Private wrk As String
    Private ix As Integer
    Private iy As Integer
    Private wrkI As Integer
    Private Sub HelpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dset As New DataSet
        dset.Tables.Add("Cmds")
        Dim dtable As DataTable = dset.Tables("Cmds")
        dtable.Columns.Add("COMMAND", Type.GetType("System.String"))
        dtable.Columns.Add("DESCRIPTION", Type.GetType("System.String"))
        ' Both strings are split on commas and paired by position, so the two lists must keep the
        ' same count and order, and no entry may contain a comma. For example, the fifth command
        ' "G" pairs with "GO TO LINE#".
        wrk = "CLICK LINE,HOME / END,T / B,U / D,G,UP/DOWN ARROW,"
        wrk &= "LEFT/RIGHT ARROW,L / R,CONTROL-L/R,"
        wrk &= "\,/,F3 / F9,DRAG MOUSE,C,M,F,J,W,Z,X"
        Dim whelp As String
        whelp = "SELECT LINE,MOVE TO START / END OF FILE,MOVE TO TOP / BOTTOM OF SCREEN,"
        whelp &= "MOVE UP/DOWN 10 LINES,GO TO LINE#,UP / DOWN 1 LINE,"
        whelp &= "MOVE 1 CHAR LEFT/RIGHT,"
        whelp &= "MOVE 10 CHARS LEFT/RIGHT,MOVE TO START/END OF LINE,"
        whelp &= "SEARCH FOR TEXT,"
        whelp &= "CASE-SENSITIVE SEARCH FOR TEXT,FIND NEXT / PREVIOUS TEXT,"
        whelp &= "SELECT TO CLIPBOARD,SELECT COLORS,"
        whelp &= "DISPLAY IN DATAGRID,DISPLAY ANOTHER FILE,"
        whelp &= "TOGGLE URL DISPLAY,"
        whelp &= "TOGGLE WORD-WRAP,ZOOM,EXIT"
        Dim dtrow As DataRow
        Dim cmds() As String = Split(wrk, ",")
        Dim strs() As String = Split(whelp, ",")
        ' The loop bound comes from the command list only. If the description list were shorter,
        ' strs(wrkI) would throw.
        ix = cmds.GetUpperBound(0)
        For wrkI = 0 To ix
            dtrow = dtable.NewRow
            dtrow("command") = cmds(wrkI)
            dtrow("description") = strs(wrkI)
            dtable.Rows.Add(dtrow)
        Next wrkI
        dGrid.DataSource = dtable
        ' Index 0 and 1 exist because binding the table generates one grid column per table
        ' column, in table order.
        dGrid.Columns(0).Width = 120
        dGrid.Columns(1).Width = 230
        dGrid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dGrid.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        dGrid.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        dGrid.GridColor = Color.Black
        wrk = "EXAMPLE SOFTWARE" & vbCrLf
        wrk &= "100 MAIN ST" & vbCrLf
        wrk &= "ANYTOWN, ST 00000" & vbCrLf
        wrk &= "support@vendor.example" & vbCrLf
        wrk &= "www.vendor.example"
        TxtBoa.Text = wrk
        AddHandler dGrid.CellPainting, AddressOf OnCellPainting
        ' With visual styles left on, the system theme would draw the headers and ignore the
        ' custom header painting and colors.
        dGrid.EnableHeadersVisualStyles = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        'verify email program is active
        Try
            ' The mailto URI is passed to the shell, which opens the default mail client. If none
            ' is registered, the exception falls through to the message dialog below.
            Process.Start("mailto:support@vendor.example?subject=List64%20Comment")
        Catch
            Using frm As New MsgForm
                wrk = "UNABLE TO START EMAIL PROGRAM." & vbCrLf
                wrk &= "SEND YOUR EMAIL TO: " & vbCrLf
                wrk &= vbCrLf
                wrk &= "                support@vendor.example"
                frm.MsgText = wrk
                frm.ShowDialog()
                frm.Dispose()
            End Using
        End Try
    End Sub

    Private Sub dGrid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid.CellFormatting
        'Force selection background color for all cells
        e.CellStyle.SelectionBackColor = Color.Blue
        e.CellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub OnCellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dGrid.CellPainting
        ' Row index -1 is the column header row. The background and content are drawn by hand,
        ' then a black line marks the column's right edge, and Handled stops the default header
        ' painting.
        If e.RowIndex = -1 Then
            Dim right As Integer = e.CellBounds.Right - 1
            Dim top As Integer = e.CellBounds.Top
            Dim bottom As Integer = e.CellBounds.Bottom
            e.PaintBackground(e.ClipBounds, e.State = DataGridViewElementStates.Selected)
            e.PaintContent(e.ClipBounds)
            e.Graphics.DrawLine(Pens.Black, right, top, right, bottom)
            e.CellStyle.BackColor = Color.Silver
            e.Handled = True
        End If
    End Sub

    Private Sub dGrid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dGrid.DataBindingComplete
        ' Binding can leave a cell selected, so the selection is cleared and no row starts
        ' highlighted.
        dGrid.ClearSelection()
    End Sub

    Private Sub ButtReg_Click(sender As Object, e As EventArgs) Handles ButtReg.Click
        ' The close button is hidden while the registration dialog is open and shown again after
        ' it closes.
        Button1.Visible = False
        Using frm As New Regis
            frm.ShowDialog()
            frm.Dispose()
        End Using
        Button1.Visible = True
    End Sub
End Class
