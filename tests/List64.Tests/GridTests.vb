''' <summary>M in the viewer: the import dialog AttDgrid, then the grid ToDgrid on the loaded text.</summary>
Public Class GridTests
    ''' <summary>
    ''' Presses M and answers the import dialog; when the grid opens, inspect runs in it before it is
    ''' closed.
    ''' </summary>
    Private Shared Sub OpenGrid(main As List64.Form1, delimiter As String, headers As Boolean, inspect As Action(Of List64.ToDgrid), Optional quotes As Boolean = False, Optional other As String = "")
        ' Answers are dequeued in the order they were queued, one for each dialog that is neither
        ' a MsgForm nor a MessageBox, so the import dialog's answer must come before the grid's.
        ' Both are queued before the key press because the dialogs open modally while the press is
        ' pumped.
        Ui.Answer(Of List64.AttDgrid)(Sub(d)
                                          d.ddDelim.SelectedItem = delimiter
                                          d.TxtDelim.Text = other
                                          d.CheckBox1.Checked = headers
                                          d.qBox.Checked = quotes
                                          d.Button1.PerformClick()
                                      End Sub)
        ' With no inspect, no grid answer is queued; callers that pass Nothing expect the import
        ' to stop at a message, and a grid that did open would be closed unanswered by the
        ' watcher.
        If inspect IsNot Nothing Then
            Ui.Answer(Of List64.ToDgrid)(Sub(grid)
                                             inspect(grid)
                                             ' Closing ends the grid's modal loop, so the pumping
                                             ' inside Press can return; a grid left open would
                                             ' hold the test until Run's three-minute timeout.
                                             grid.Close()
                                         End Sub)
        End If
        Ui.Press(main, Keys.M)
    End Sub

    ''' <summary>Each column as "name:type:alignment".</summary>
    Private Shared Function Columns(grid As List64.ToDgrid) As String()
        ' Gives strings such as "qty:Decimal:MiddleRight" for a numeric column or
        ' "name:String:NotSet" for text, so one array comparison checks names, types and alignment
        ' together.
        Return grid.dGrid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name & ":" & c.ValueType.Name & ":" & c.DefaultCellStyle.Alignment.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' A header line and three records, each ended by a line feed; qty and price hold only numbers,
    ''' so with headers these two columns come out Decimal.
    ''' </summary>
    Private Const Fruit = "name,qty,price" & vbLf & "apple,3,1.50" & vbLf & "pear,5,2.25" & vbLf & "plum,7,0.75" & vbLf

    <Fact>
    Sub ImportWithHeadersTypesColumnsAndSelectsTheCursorRow()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.csv", Fruit))
                   ' Two Downs put the cursor on the third line, the pear record; with the header
                   ' line taken as names, pear is the grid's row 1, which is the one expected to
                   ' be selected.
                   Ui.Press(main, Keys.Down, Keys.Down)
                   Dim cols As String() = Nothing, selected As Integer() = Nothing, pear As Object = Nothing
                   OpenGrid(main, "COMMA", True, Sub(grid)
                                                     cols = Columns(grid)
                                                     selected = grid.dGrid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).ToArray()
                                                     ' The indexer takes the column first and then the
                                                     ' row: column 2 (price), row 1 (pear), read back as
                                                     ' the Decimal 2.25 rather than as text.
                                                     pear = grid.dGrid(2, 1).Value
                                                 End Sub)
                   Assert.Equal({"name:String:NotSet", "qty:Decimal:MiddleRight", "price:Decimal:MiddleRight"}, cols)
                   Assert.Equal({1}, selected)
                   Assert.Equal(2.25D, pear)
                   ' A number IsNumeric takes but Decimal's own parse does not, and a character past ASCII.
                   main.Dispose()
                   main = Ui.Start(Ui.MakeFile("fig.csv", "name,qty" & vbLf & "fig" & vbNullChar & ",1e3" & vbLf))
                   Dim cells As Object() = Nothing
                   ' The NUL inside the name is expected back as Chr(254), and "1e3" as the
                   ' Decimal 1000.
                   OpenGrid(main, "COMMA", True, Sub(grid) cells = {grid.dGrid(0, 0).Value, grid.dGrid(1, 0).Value})
                   Assert.Equal({"fig" & Chr(254), 1000D}, cells)
               End Sub)
    End Sub

    <Fact>
    Sub WithoutHeadersTheFirstRecordIsDataAndColumnsAreLettered()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.csv", Fruit))
                   ' The cursor is again on the pear line, but here the header line is row 0, so
                   ' the selection moves to row 2.
                   Ui.Press(main, Keys.Down, Keys.Down)
                   Dim cols As String() = Nothing, selected As Integer() = Nothing, rows = 0
                   OpenGrid(main, "COMMA", False, Sub(grid)
                                                      cols = Columns(grid)
                                                      rows = grid.dGrid.Rows.Count
                                                      selected = grid.dGrid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).ToArray()
                                                  End Sub)
                   Assert.Equal({"A:String:NotSet", "B:String:NotSet", "C:String:NotSet"}, cols)
                   ' Four rows, because the header line is kept as an ordinary record.
                   Assert.Equal(4, rows)
                   Assert.Equal({2}, selected)
                   ' Twenty-eight numeric fields, written on two lines, give enough columns to run
                   ' past the single letters.
                   Dim wide = String.Join(",", Enumerable.Range(1, 28)) & vbLf
                   main.Dispose()
                   main = Ui.Start(Ui.MakeFile("wide.csv", wide & wide))
                   OpenGrid(main, "COMMA", False, Sub(grid) cols = Columns(grid))
                   ' Columns 25 to 28 are Y, Z, AA and AB: after Z the names go on with two
                   ' letters.
                   Assert.Equal({"Y", "Z", "AA", "AB"}, cols.Skip(24).Select(Function(c) c.Split(":"c)(0)))
                   ' With no header, every field in every column is a number, so all 28 columns
                   ' are Decimal and right-aligned.
                   Assert.All(cols, Sub(c) Assert.EndsWith(":Decimal:MiddleRight", c))
               End Sub)
    End Sub

    <Fact>
    Sub EachDelimiterSplitsAndRepeatedNamesGetLetters()
        Ui.Run(Sub()
                   Dim main As List64.Form1 = Nothing
                   ' Each tuple holds the dropdown item, the separator written into the file, and
                   ' the text typed into the Other box, which is empty except for OTHER.
                   For Each d In {("TAB", vbTab, ""), ("PIPE (|)", "|", ""), ("TILDE (~)", "~", ""), ("OTHER", ";", ";")}
                       main?.Dispose()
                       ' The header repeats qty three times, so the renaming of duplicates is
                       ' checked under every delimiter.
                       main = Ui.Start(Ui.MakeFile("sep.txt", String.Join(d.Item2, {"item", "qty", "qty", "qty"}) & vbLf & String.Join(d.Item2, {"nut", "1", "2", "3"}) & vbLf))
                       Dim cols As String() = Nothing
                       OpenGrid(main, d.Item1, True, Sub(grid) cols = Columns(grid), other:=d.Item3)
                       ' The first qty keeps its name, the later repeats become qty-A and qty-B,
                       ' and all three are numeric.
                       Assert.Equal({"item:String:NotSet", "qty:Decimal:MiddleRight", "qty-A:Decimal:MiddleRight", "qty-B:Decimal:MiddleRight"}, cols)
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub QuotedFieldsKeepTheirDelimiters()
        Ui.Run(Sub()
                   ' In the file the first field holds a comma inside its quotes, and the second
                   ' holds doubled quotes and has a space after its closing quote.
                   Dim main = Ui.Start(Ui.MakeFile("quoted.csv", "name,note" & vbLf & """Smith, J"",""says """"hi"""""" " & vbLf))
                   Dim cells As Object() = Nothing
                   OpenGrid(main, "COMMA", True, Sub(grid) cells = {grid.dGrid(0, 0).Value, grid.dGrid(1, 0).Value}, quotes:=True)
                   ' Doubled quotes come back single, while the enclosing quotes and the trailing
                   ' space are gone; the comma stays inside the first cell.
                   Assert.Equal({"Smith, J", "says ""hi"""}, cells)
               End Sub)
    End Sub

    <Fact>
    Sub SumsOfAColumnAndOfADraggedRange()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.csv", Fruit))
                   Dim sums As New List(Of String)
                   OpenGrid(main, "COMMA", True,
                            Sub(grid)
                                Dim g = grid.dGrid
                                ' A right click on the header of column 1 (qty) sums that column:
                                ' 3 + 5 + 7 gives " 15.00".
                                Ui.Raise(g, "ColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
                                sums.Add(grid.LabSum.Text)
                                Ui.Raise(g, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                ' Column 0 holds names, so this right click gives the not-numeric
                                ' message checked at the end instead of a sum.
                                Ui.Raise(g, "ColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)))
                                Ui.Raise(g, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                g.ClearSelection()
                                ' The price cells of apple and pear are selected before the
                                ' MouseUp that sums the selection: 1.50 + 2.25 gives " 3.75".
                                g(2, 0).Selected = True
                                g(2, 1).Selected = True
                                Ui.Raise(g, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                sums.Add(grid.LabSum.Text)
                            End Sub)
                   Assert.Equal({" 15.00", " 3.75"}, sums)
                   Assert.Equal("CANNOT SUM.  Not a numeric Column", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Sub AutoSizeTogglesAndHelpShowsFourTips()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.csv", Fruit))
                   Dim modes As New List(Of DataGridViewAutoSizeColumnsMode)
                   Dim tips = ""
                   OpenGrid(main, "COMMA", True, Sub(grid)
                                                     ' The first click is expected to give AllCells and
                                                     ' the second to go back to None.
                                                     grid.ButtAuto.PerformClick()
                                                     modes.Add(grid.dGrid.AutoSizeColumnsMode)
                                                     grid.ButtAuto.PerformClick()
                                                     modes.Add(grid.dGrid.AutoSizeColumnsMode)
                                                     ' ButtHelp opens the help form modally, so its
                                                     ' answer is queued before the click; the answer
                                                     ' reads the tips and then closes the form with
                                                     ' Button1.
                                                     Ui.Answer(Of List64.GridHelp)(Sub(help)
                                                                                       tips = help.TB1.Text
                                                                                       help.Button1.PerformClick()
                                                                                   End Sub)
                                                     grid.ButtHelp.PerformClick()
                                                 End Sub)
                   Assert.Equal("AllCells None", String.Join(" ", modes))
                   ' Each non-empty line of the tips must begin with its number, from 1. to 4. in
                   ' order, so exactly four tips are required.
                   Assert.Equal({"1.", "2.", "3.", "4."}, tips.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(t) t.Substring(0, 2)))
                   Assert.Contains("Right-click the Header of a Numeric Column", tips)
               End Sub)
    End Sub

    <Fact>
    Sub ImportErrorsAreReported()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.csv", Fruit))
                   ' The fruit file has only commas, so asking for TAB fails on the first line; no
                   ' grid answer is queued because no grid should open.
                   OpenGrid(main, "TAB", True, Nothing)
                   Assert.Equal("UNABLE TO FIND DELIMITER OF 'TAB'" & vbCrLf & "IN THE FIRST ROW OF THE FILE.", Ui.Messages.Last())
                   main.Dispose()
                   ' The third line, "4,5", has two fields where the others have three; with
                   ' headers off it is reported as row 3, counting the file's lines from 1.
                   main = Ui.Start(Ui.MakeFile("short.csv", "a,b,c" & vbLf & "1,2,3" & vbLf & "4,5" & vbLf & "7,8,9" & vbLf))
                   Dim before = Ui.Dialogs.Count
                   OpenGrid(main, "COMMA", False, Nothing)
                   Assert.Equal("INCONSISTENT COLUMN COUNT IN ROW 3" & vbCrLf & " OF THE FILE.", Ui.Messages.Last())
                   ' No grid opens after the message, and the viewer goes on.
                   Assert.Equal({"AttDgrid", "MsgForm"}, Ui.Dialogs.Skip(before))
                   Ui.Press(main, Keys.Down)
                   Assert.StartsWith("2, 1, 7 ", main.LinNoT.Text.Trim())
                   main.Dispose()
                   ' 10,001 lines, one over the limit: M gives only the message, and the import
                   ' dialog never opens.
                   main = Ui.Start(Ui.MakeFile("long.csv", String.Concat(Enumerable.Repeat("1,2" & vbLf, 10001))))
                   Dim opened = Ui.Dialogs.Count
                   Ui.Press(main, Keys.M)
                   Assert.Contains("FOR FILES OVER 10,000 LINES", Ui.Messages.Last())
                   Assert.Equal({"MsgForm"}, Ui.Dialogs.Skip(opened))
               End Sub)
    End Sub
    <Fact>
    Sub MalformedQuotedLinesAreListedAndTheRestIsShown()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("bad.csv", Fruit & """bad""x,1,2"))
                   Dim rows = 0
                   OpenGrid(main, "COMMA", True, Sub(grid) rows = grid.dGrid.Rows.Count, quotes:=True)
                   ' Only the three good records become rows, and 1 bad line out of 5 is reported
                   ' as 20%.
                   Assert.Equal(3, rows)
                   Assert.Equal("WARNING: 1 LINES WERE NOT ABLE TO BE PARSED." & vbCrLf & "THIS IS  20%  OF THE FILE." & vbCrLf & vbCrLf & "LINES: 5,", Ui.Messages.Last())
               End Sub)
    End Sub
End Class
