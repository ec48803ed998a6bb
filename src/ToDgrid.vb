''' <summary>
''' Loads the text in Form1.rtBox into a DataGridView, parsing it twice with TextFieldParser using
''' the public deLim, inQuotes and hasHdrs settings, which must be set before the form loads. Load
''' makes a typing pass: it keeps the first record in Hdr, takes numCols from it and marks each
''' column in nCols as numeric or not, closing the form on a missing delimiter or a short row. Shown
''' then builds a DataTable with Decimal or String columns from nCols, fills it in a second pass,
''' reports unparsed lines, binds it and selects the row given by currRow. Mouse handlers add up
''' numeric cells into LabSum, and HdClick tells MouseUp that a header click already set the
''' selection.
''' </summary>
Public Class ToDgrid
    ''' <summary>
    ''' A 1-based line of the text to select when Shown runs; with headers the grid row is
    ''' currRow-2, without them currRow-1.
    ''' </summary>
    Public currRow As Integer
    Public deLim As String
    Public hasHdrs As Boolean
    Public inQuotes As Boolean
    Dim wrk As String
    Dim Tq As Integer
    Dim wrkD As Decimal
    Dim Tr As Integer
    Dim numCols As Integer
    ''' <summary>
    ''' Set to 1 when Load closes the form over an error, so Shown does not build the grid.
    ''' </summary>
    Dim eFlg As Integer
    Dim wrkI As Integer
    ''' <summary>
    ''' Fields of the first record: column names when hasHdrs is set, otherwise the first data row.
    ''' </summary>
    Dim Hdr() As String
    Dim tbl As DataTable
    ''' <summary>
    ''' One marker per column, read with Mid from position 1: a space while only blanks were seen,
    ''' "N" while every nonblank value is numeric, "X" once any value is not. It is widened to
    ''' numCols spaces when there are more than 50 columns.
    ''' </summary>
    Dim nCols As String = Space(50)  'Make this big
    ''' <summary>
    ''' Letters that XCol indexes into for spreadsheet-style column names.
    ''' </summary>
    Dim AL As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    ''' <summary>
    ''' Set by header clicks so the MouseUp that follows restores full-row selection instead of
    ''' summing the selected cells.
    ''' </summary>
    Dim HdClick As Boolean = False

    Private Sub ToDgrid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Tc As Integer
        Dim Strm As System.IO.MemoryStream
        Dim fullRow() As String
        Dim enc As System.Text.UTF8Encoding
        enc = New System.Text.UTF8Encoding()
        ' UTF-8 carries every character of the text, so both passes see it as the viewer shows it.
        Strm = New System.IO.MemoryStream(enc.GetBytes(Form1.rtBox.Text))
        Dim Parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(Strm)
        Parser.TextFieldType = FileIO.FieldType.Delimited
        Parser.HasFieldsEnclosedInQuotes = Me.inQuotes
        Parser.SetDelimiters(deLim)

        ' This pass stores no data; it only sizes and types the columns. Tc counts records, so it
        ' is the 1-based record number.
        While Not Parser.EndOfData
            Tc += 1
            If Tc = 1 Then
                Try
                    ' A failed read here is swallowed, leaving Hdr and numCols as they were.
                    Hdr = Parser.ReadFields()
                    numCols = Hdr.GetUpperBound(0) + 1
                    If numCols > 50 Then
                        nCols = Space(numCols)
                    End If
                Catch
                End Try
            End If
            ' With headers, the first record holds names and is left out of the typing.
            If (Tc = 1 And hasHdrs = False) Or Tc > 1 Then
                Try
                    ' Without headers the first record, already read into Hdr, is typed as it is.
                    fullRow = If(Tc = 1, Hdr, Parser.ReadFields())
                Catch
                    ' A failure past Form1.totLines ends the pass quietly; only records within
                    ' totLines are reported as errors.
                    If Tc > Form1.totLines Then
                        Exit While
                    End If
                    Dim xdel As String = deLim
                    If deLim = vbTab Then xdel = "TAB"
                    wrk = "UNABLE TO FIND DELIMITER OF '" & xdel & "'" & vbCrLf
                    wrk &= "IN ROW " & Tc.ToString & " OF THE FILE."
                    Parser.Close()
                    ' The parser is released before the dialog; eFlg = 1 then lets Shown know the
                    ' form is closing.
                    Parser = Nothing : Strm = Nothing : enc = Nothing
                    Using NewMsg As New MsgForm
                        NewMsg.MsgText = wrk
                        NewMsg.ShowDialog()
                        NewMsg.Dispose()
                    End Using
                    eFlg = 1
                    Me.Close()
                    Exit Sub
                End Try
                With Me
                    ' Each row is checked against numCols from the first record: a shorter row
                    ' throws on the missing index and is reported, while extra fields in a longer
                    ' row are ignored. A lone "-" or "+" counts as "0" here, so a sign placeholder
                    ' does not turn a numeric column into text.
                    For Tq = 1 To numCols
                        Try
                            If fullRow(Tq - 1) = "-" Or fullRow(Tq - 1) = "+" Then
                                fullRow(Tq - 1) = "0"
                            End If
                        Catch
                            If Tc > Form1.totLines Then Exit While
                            wrk = Form1.totLines.ToString
                            wrk = "INCONSISTENT COLUMN COUNT IN ROW " & Tc.ToString & vbCrLf
                            wrk &= " OF THE FILE."
                            Parser.Close()
                            Parser = Nothing : Strm = Nothing : enc = Nothing
                            Using NewMsg As New MsgForm
                                NewMsg.MsgText = wrk
                                NewMsg.ShowDialog()
                                NewMsg.Dispose()
                            End Using
                            eFlg = 1
                            Me.Close()
                            Exit Sub
                        End Try
                        ' A marker only moves from space to "N", or from space or "N" to "X"; once
                        ' "X" it stays. Example: "12", "", "abc" go space to "N", stay "N" for the
                        ' blank, then become "X".
                        If InStr(" N", Mid(nCols, Tq, 1)) > 0 Then
                            If fullRow(Tq - 1) = "" Then  'Blank
                            ElseIf IsNumeric(fullRow(Tq - 1)) Then
                                Mid(nCols, Tq, 1) = "N"
                            Else  'Not Numeric
                                Mid(nCols, Tq, 1) = "X"
                            End If
                        End If
                    Next 'Tq
                End With

            End If    '(Tc = 1 And Me.hasHdrs = False) Or Tc > 1 Then
        End While
        Parser.Close()
        Parser = Nothing : Strm = Nothing : enc = Nothing

        ' With one column, a first line of the text without the delimiter means the chosen
        ' delimiter was wrong; InStr returns 0 when it is absent.
        If numCols = 1 Then
            If InStr(Form1.rtBox.Lines(0), Me.deLim) = 0 Then
                Dim xdel As String = deLim
                If deLim = vbTab Then xdel = "TAB"
                wrk = "UNABLE TO FIND DELIMITER OF '" & xdel & "'" & vbCrLf
                wrk &= "IN THE FIRST ROW OF THE FILE."
                Using NewMsg As New MsgForm
                    NewMsg.MsgText = wrk
                    NewMsg.ShowDialog()
                    NewMsg.Dispose()
                End Using
                eFlg = 1
                Me.Close() : Exit Sub
            End If
        End If
        ' Header visual styles are turned off so the colours set in OnCellPainting take effect.
        dGrid.EnableHeadersVisualStyles = False
        AddHandler dGrid.CellPainting, AddressOf OnCellPainting
    End Sub

    Private Sub ToDgrid_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Keeps the grid 50 pixels narrower and 100 pixels shorter than the form; ResizeEnd
        ' applies the same sizes.
        dGrid.Width = Me.Width - 50
        dGrid.Height = Me.Height - 100
    End Sub

    Private Sub ToDgrid_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        dGrid.Width = Me.Width - 50
        dGrid.Height = Me.Height - 100
    End Sub

    Private Sub ToDgrid_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Mono still raises Shown on a form that Load closed; eFlg marks that close.
        If eFlg = 1 Then Exit Sub
        Dim DS As DataSet = New DataSet()
        Dim Row As DataRow
        Dim Tc As Integer
        Dim tStrd As String, Tbad As Integer
        Dim numAdded As Integer = 0

        DS.Tables.Add("gData")
        tbl = DS.Tables("gData")
        With Me
            ' A column is Decimal only if its marker is "N"; "X" or a space (all blank) gives
            ' String. Without headers, names come from XCol: A to Z, then AA.
            For Tq = 1 To numCols
                If hasHdrs Then
                    If Mid(Me.nCols, Tq, 1) = "N" Then
                        Try
                            ' A repeated header throws on Add. Only that error is handled,
                            ' recognised by its exception type, and the copy is renamed with the
                            ' next XCol letter. Example: a second "Amount" becomes "Amount-A" and
                            ' a third "Amount-B".
                            tbl.Columns.Add(Hdr(Tq - 1), Type.GetType("System.Decimal"))
                        Catch ex As Exception
                            If TypeOf ex Is DuplicateNameException Then
                                numAdded += 1
                                tbl.Columns.Add(Hdr(Tq - 1) & "-" & XCol(numAdded), Type.GetType("System.Decimal"))
                            End If
                        End Try
                    Else
                        Try
                            tbl.Columns.Add(Hdr(Tq - 1), Type.GetType("System.String"))
                        Catch ex As Exception
                            If TypeOf ex Is DuplicateNameException Then
                                numAdded += 1
                                tbl.Columns.Add(Hdr(Tq - 1) & "-" & XCol(numAdded), Type.GetType("System.String"))
                            End If
                        End Try
                    End If
                Else
                    If Mid(Me.nCols, Tq, 1) = "N" Then
                        tbl.Columns.Add(XCol(Tq), Type.GetType("System.Decimal"))
                    Else
                        tbl.Columns.Add(XCol(Tq), Type.GetType("System.String"))
                    End If
                End If
            Next
            ' The first size is 90% of the form; later resizes use the fixed margins in the Resize
            ' handlers.
            dGrid.Width = 0.9 * Me.Width
            dGrid.Height = 0.9 * Me.Height
            dGrid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        End With

        Dim enc As System.Text.UTF8Encoding
        Dim Strm As System.IO.MemoryStream
        Dim fullRow() As String
        enc = New System.Text.UTF8Encoding()
        Strm = New System.IO.MemoryStream(enc.GetBytes(Form1.rtBox.Text))
        Dim Parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(Strm)
        Parser.TextFieldType = FileIO.FieldType.Delimited
        Parser.HasFieldsEnclosedInQuotes = Me.inQuotes
        Parser.SetDelimiters(deLim)
        ' The same text is re-read with the same settings, so field positions match the typing
        ' pass.
        Do While Not Parser.EndOfData   '## Loop through all fields in the file. 
            Try
                fullRow = Parser.ReadFields()
                Tc += 1
                ' Tc still counts the header record, keeping it a 1-based record number for the
                ' totLines limit and the error list.
                If Me.hasHdrs And Tc = 1 Then Continue Do
                If Tc > Form1.totLines Then Exit Do
                Row = Me.tbl.NewRow()
                With Me   '## Add Column to row
                    For Me.Tq = 0 To numCols - 1
                        ' Unlike in Load, a lone sign loads as blank here, and blanks leave the
                        ' cell DBNull.
                        If fullRow(Tq) = "-" Or fullRow(Tq) = "+" Then fullRow(Tq) = ""
                        If fullRow(Tq) <> "" Then  'Blank
                            ' A numeric column converts as IsNumeric read it in Load, so "1e3" or a
                            ' currency sign is not left to the table's stricter Decimal parse.
                            If Mid(nCols, Tq + 1, 1) = "N" Then Row(Tq) = CDec(fullRow(Tq)) Else Row(Tq) = fullRow(Tq)
                        End If
                    Next 'Tq
                End With  '## Add row to datatable
                ' Only MalformedLineException is caught. ReadFields threw before Tc was
                ' incremented, so Tc + 1 is the bad record's number, and only the first ten are
                ' listed.
                tbl.Rows.Add(Row)
            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                Tbad += 1
                If Tbad <= 10 Then tStrd &= (Tc + 1).ToString & ","
            End Try
        Loop
        If Tbad <> 0 Then
            ' Share of bad records: for example 3 bad with Tc 97 gives 3/100 = 0.03, then 3.00,
            ' shown as "03%". A share of 1% or less is not shown.
            wrkD = (Tbad / (Tbad + Tc))
            wrk = "WARNING: " & Tbad.ToString & " LINES WERE NOT ABLE TO BE PARSED." & vbCrLf
            wrkD = (wrkD * 100)
            wrkD = Decimal.Round(wrkD, 2)
            If wrkD > 1 Then
                wrk = wrk & "THIS IS  " & Format(wrkD, "00") & "%  OF THE FILE." & vbCrLf & vbCrLf
            End If
            ' tStrd holds at most ten numbers and keeps its trailing comma.
            If Tbad <= 10 Then
                wrk = wrk & "LINES: " & tStrd
            Else
                wrk = wrk & "1ST TEN WERE: " & tStrd
            End If
            Using NewMsg As New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
        End If
        dGrid.DataSource = tbl
        Try
            ' This throws when the table has no rows, which is taken as a failed parse and closes
            ' the form.
            dGrid.Rows.Item(0).Selected = False
        Catch
            wrk = "EROR: THIS DATA WAS NOT ABLE TO BE PARSED, " & vbCrLf
            wrk &= "   GIVEN DELIMITER SPECIFIED."
            Using NewMsg As New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
            Me.Close()
            Exit Sub
        End Try
        If currRow >= 2 Then
            If Me.hasHdrs Then
                dGrid.Rows.Item(currRow - 2).Selected = True
                dGrid.FirstDisplayedScrollingRowIndex = currRow - 2
            Else
                dGrid.Rows.Item(currRow - 1).Selected = True
                dGrid.FirstDisplayedScrollingRowIndex = currRow - 1
            End If
        Else
            dGrid.Rows.Item(0).Selected = True
            dGrid.FirstDisplayedScrollingRowIndex = 0
        End If
        dGrid.Focus()
        With Me
            ' Numeric columns are aligned right.
            For Me.wrkI = 0 To numCols - 1
                If Mid(nCols, wrkI + 1, 1) = "N" Then
                    dGrid.Columns.Item(wrkI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        End With
        ' The Help button's right edge lines up with the grid, and Auto sits 10 pixels to its
        ' left; dGrid_Resize repeats this.
        ButtHelp.Left = dGrid.Left + dGrid.Width - ButtHelp.Width
        ButtAuto.Left = ButtHelp.Left - ButtAuto.Width - 10
        Parser.Close()
        Parser = Nothing : Strm = Nothing : enc = Nothing
        dGrid.GridColor = Color.Black

    End Sub

    Private Sub dGrid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dGrid.CellFormatting
        ' The selection colours apply to every cell as it is formatted.
        e.CellStyle.SelectionBackColor = Color.Blue
        e.CellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub OnCellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dGrid.CellPainting
        ' RowIndex -1 is the column header row. The default drawing runs first, then a black line
        ' on the right edge marks the column border, and Handled stops the grid from painting over
        ' it.
        If e.RowIndex = -1 Then
            Dim right As Integer = e.CellBounds.Right - 1
            Dim top As Integer = e.CellBounds.Top
            Dim bottom As Integer = e.CellBounds.Bottom
            e.PaintBackground(e.ClipBounds, e.State = DataGridViewElementStates.Selected)
            e.PaintContent(e.ClipBounds)
            e.Graphics.DrawLine(Pens.Black, right, top, right, bottom)
            e.CellStyle.BackColor = System.Drawing.Color.Silver
            e.Handled = True
        End If
    End Sub

    Private Sub dGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dGrid.ColumnHeaderMouseClick
        Dim drCurrent As DataGridViewRow
        Dim Ans As Decimal
        ' A right-click on a header totals the column if its marker is "N". Cells whose addition
        ' throws, such as DBNull blanks, are skipped. HdClick stops the following MouseUp from
        ' summing the selection again.
        If e.Button = MouseButtons.Right Then
            If Mid(nCols, e.ColumnIndex + 1, 1) <> "N" Then
                MsgBox("CANNOT SUM.  Not a numeric Column")
                Exit Sub
            End If
            For Each drCurrent In dGrid.Rows
                Try
                    Ans += drCurrent.Cells(e.ColumnIndex).Value
                Catch ex As Exception
                End Try
            Next
            ' A value of -1 for the digits argument uses the locale's default decimal places.
            Me.LabSum.Text = " " & FormatNumber(Ans, -1, , , )
            Me.HdClick = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Excel type column label
    ''' </summary>
    ''' <param name="Inp"></param>
    ''' <returns></returns>
    Private Function XCol(Inp As Integer) As String
        ' Each loop subtracts 26 and moves the leading letter on. Example: 28 becomes 2 with lead
        ' "A", giving "AB"; 26 never loops, and Trim removes the leading space, giving "Z"; 52
        ' gives "AZ". Callers here pass 1 or more.
        Dim Col As Integer = 0
        Dim wrkR As String = " "
        Do Until Inp <= 26
            Inp -= 26
            Col += 1
            wrkR = Mid(AL, Col, 1)
        Loop
        XCol = Trim(wrkR & Mid(AL, Inp, 1))
    End Function

    Private Sub dGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles dGrid.MouseDown
        ' Every press switches to cell selection so that a drag can select a range of cells to add
        ' up.
        dGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub

    Private Sub dGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles dGrid.MouseUp
        Dim Ans As Decimal
        ' A single cell or a header click goes back to full-row selection on the current row, and
        ' HdClick is cleared.
        If dGrid.SelectedCells.Count = 1 Or Me.HdClick Then
            dGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dGrid.Rows(dGrid.CurrentRow.Index).Selected = True
            HdClick = False : Exit Sub
        End If
        ' Cells with blank text, including DBNull, are skipped. A cell whose addition fails stops
        ' the sum with a message only when its column is not "N". Example: 1.5, a blank and 2 give
        ' 3.5.
        For Each drCurrent As DataGridViewCell In dGrid.SelectedCells
            Try
                If drCurrent.Value.ToString <> "" Then
                    Ans += drCurrent.Value
                End If
            Catch ex As Exception
                If Mid(nCols, drCurrent.ColumnIndex + 1, 1) <> "N" Then
                    MsgBox("CANNOT SUM.  Range contains a non-numeric value.")
                    Exit Sub
                End If
            End Try
        Next
        Me.LabSum.Text = " " & FormatNumber(Ans, -1, , , )
    End Sub

    Private Sub ButtHelp_Click(sender As Object, e As EventArgs) Handles ButtHelp.Click
        Using AskHelp As New GridHelp
            AskHelp.ShowDialog()
            AskHelp.Dispose()
        End Using
    End Sub

    Private Sub LabSum_KeyDown(sender As Object, e As KeyEventArgs) Handles LabSum.KeyDown
        e.Handled = True
    End Sub

    Private Sub dGrid_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dGrid.RowHeaderMouseClick
        ' Column 0 of the clicked row becomes the current cell and the whole row is selected.
        ' HdClick makes the following MouseUp keep that selection.
        Me.HdClick = True
        dGrid.CurrentCell = dGrid(0, e.RowIndex)
        dGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dGrid.Rows(e.RowIndex).Selected = True
    End Sub

    Private Sub ButtAuto_Click(sender As Object, e As EventArgs) Handles ButtAuto.Click
        ' Toggles the column width mode: None goes to AllCells, and any other mode goes back to
        ' None.
        If dGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None Then
            dGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Else
            dGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        End If
    End Sub

    Private Sub dGrid_Resize(sender As Object, e As EventArgs) Handles dGrid.Resize
        ButtHelp.Left = dGrid.Left + dGrid.Width - ButtHelp.Width
        ButtAuto.Left = ButtHelp.Left - ButtAuto.Width - 10
    End Sub

End Class
