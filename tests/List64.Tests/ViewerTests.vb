''' <summary>The viewer's jobs in Form1, each started by a key in the text box as a user starts it.</summary>
Public Class ViewerTests
    ''' <summary>Lines "line 001 abc...xyz" to "line NNN abc...xyz", each 35 characters and an LF.</summary>
    Private Shared Function Numbered(count As Integer) As String
        Return String.Concat(Enumerable.Range(1, count).Select(Function(i) "line " & i.ToString("000") & " abcdefghijklmnopqrstuvwxyz" & vbLf))
    End Function

    ''' <summary>
    ''' Three lines with "fig" in three letter cases. The LFs put "two fig" at byte 13 (column 5)
    ''' and "three FIG" at byte 23 (column 7).
    ''' </summary>
    Private Const Figs = "one Fig" & vbLf & "two fig" & vbLf & "three FIG" & vbLf

    Private Shared Function Readout(main As List64.Form1) As String
        Return main.LinNoT.Text.Trim()
    End Function

    ''' <summary>The "line, column, byte" part of the readout.</summary>
    Private Shared Function Position(main As List64.Form1) As String
        ' Everything before the first "  Asc" is kept, so "2, 2, 8  Asc: 101 (e)" becomes "2, 2,
        ' 8".
        Return Readout(main).Split({"  Asc"}, StringSplitOptions.None)(0)
    End Function

    <Fact>
    Sub ReadoutFollowsTheCursorLineByLine()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf & "pear" & vbLf & "plum" & vbLf))
                   ' The final LF makes the text box report a fourth, empty line. The readout's
                   ' line, column and byte all count from 1.
                   Assert.Equal({"apple", "pear", "plum", ""}, main.rtBox.Lines)
                   Assert.Equal("1, 1, 1  Asc: 97 (a)", Readout(main))
                   Ui.Press(main, Keys.Down, Keys.Right)
                   ' Down then Right lands on the "e" of "pear". That is byte 6 + 2 = 8, because
                   ' "apple" and its LF take 6 bytes.
                   Assert.Equal("2, 2, 8  Asc: 101 (e)", Readout(main))
                   ' The header counts 3 lines and 16 bytes (6 + 5 + 5), not the 4 entries in
                   ' Lines.
                   Assert.Matches("^fruit.txt +2, 2, 8 .*#Lines: 3  Bytes: 16$", main.Hdr.Text.Trim())
               End Sub)
    End Sub

    <Fact>
    Sub NulShowsAsChr254AndReadsBackAsNul()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("nul.dat", "ab" & vbNullChar & "cd"))
                   ' A NUL byte is displayed as Chr(254), but the readout still reports the byte
                   ' as 0.
                   Assert.Equal("ab" & Chr(254) & "cd", main.rtBox.Text)
                   Ui.Press(main, Keys.Right, Keys.Right)
                   Assert.Equal("1, 3, 3  Asc: 0 (NUL)", Readout(main))
               End Sub)
    End Sub

    <Fact>
    Sub OneLineXmlIsReindentedAndXmlOnLinesIsNot()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("one.xml", "<list><item>1</item></list>"))
                   ' Only XML that sits on a single line is reformatted: a declaration is added
                   ' and children are indented four spaces.
                   Assert.Equal({"<?xml version=""1.0"" encoding=""utf-16""?>", "<list>", "    <item>1</item>", "</list>"}, main.rtBox.Lines)
                   main.Dispose()
                   main = Ui.Start(Ui.MakeFile("two.xml", "<list>" & vbLf & "<item>1</item></list>" & vbLf))
                   ' XML that already spans lines is shown exactly as stored.
                   Assert.Equal({"<list>", "<item>1</item></list>", ""}, main.rtBox.Lines)
               End Sub)
    End Sub

    <Fact>
    Sub FileOverThreeMillionBytesGoesThroughTheChunkedLoader()
        Ui.Run(Sub()
                   ' 46,876 lines of 63 characters and an LF, the width that Mono's text box loads fastest.
                   Dim text = String.Concat(Enumerable.Repeat(New String("x"c, 63) & vbLf, 46876))
                   Dim main = Ui.Start(Ui.MakeFile("large.txt", text))
                   ' 46,876 * 64 = 3,000,064 bytes, just over three million. The label keeps its
                   ' text after loading but is hidden.
                   Assert.Equal("LOADING LARGE FILE - 3000064 BYTES", main.LabLoading.Text)
                   Assert.False(main.LabLoading.Visible)
                   ' The chunked load must reproduce the whole text unchanged.
                   Assert.Equal(text, main.rtBox.Text)
                   Assert.EndsWith("#Lines: 46876  Bytes: 3000064", main.DateAndSize.Text)
               End Sub)
    End Sub

    <Fact>
    Sub KeysMoveTheCursor()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("many.txt", Numbered(120)))
                   Dim steps = {
                       ({Keys.Down, Keys.Down}, "3, 1, 73"), ({Keys.Up}, "2, 1, 37"),
                       ({Keys.Right, Keys.Right, Keys.Left}, "2, 2, 38"), ({Keys.R}, "2, 12, 48"), ({Keys.L}, "2, 2, 38"),
                       ({Keys.Tab}, "2, 12, 48"), ({Keys.Shift Or Keys.Tab}, "2, 2, 38"),
                       ({Keys.Control Or Keys.R}, "2, 35, 71"), ({Keys.Control Or Keys.L}, "2, 1, 37"),
                       ({Keys.D}, "12, 1, 397"), ({Keys.U}, "2, 1, 37"), ({Keys.End}, "120, 1, 4285"),
                       ({Keys.Home}, "1, 2, 2")}
                   ' Each step's keys are pressed in turn, and the expected position is checked
                   ' after the last one.
                   For Each s In steps
                       Ui.Press(main, s.Item1)
                       ' The last key is paired with the position, so a failing assert shows which
                       ' step went wrong. R and Tab move 10 columns right, and Ctrl+R reaches
                       ' column 35, the last character (byte 37 + 34 = 71). D moves 10 lines down,
                       ' from 2 to 12.
                       Assert.Equal((s.Item1.Last(), s.Item2), (s.Item1.Last(), Position(main)))
                   Next
                   Ui.Press(main, Keys.B)
                   ' B is only checked for landing somewhere from the 21st line on. The index is
                   ' zero-based, hence 20 to 119.
                   Assert.InRange(main.rtBox.GetLineFromCharIndex(main.rtBox.SelectionStart), 20, 119)
                   Ui.Press(main, Keys.T)
                   Assert.Equal("1, 1, 1", Position(main))
                   ' The reply is registered before G opens the line-number box. "40" leads to
                   ' byte 39 * 36 + 1 = 1405.
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "40"))
                   Ui.Press(main, Keys.G)
                   Assert.StartsWith("40, 1, 1405", Readout(main))
               End Sub)
    End Sub

    <Fact>
    Sub MovesStopAtTheEndsAndGoToLineRefusesWhatIsOutOfRange()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("few.txt", Numbered(15)))
                   Ui.Press(main, Keys.Up, Keys.U)
                   Assert.StartsWith("1, 1, 1 ", Readout(main))
                   For Each typed In {"0", "16", "seven", ""}
                       Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, typed))
                       Ui.Press(main, Keys.G)
                       Assert.StartsWith("1, 1, 1 ", Readout(main))
                   Next
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "15"))
                   Ui.Press(main, Keys.G, Keys.D, Keys.Down)
                   Assert.StartsWith("15, 1, 505 ", Readout(main))
               End Sub)
    End Sub

    <Fact>
    Sub GoToLineAndSearchReachALineAboveTheViewFromTheEnd()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("many.txt", Numbered(120)))
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "3"))
                   Ui.Press(main, Keys.End, Keys.G)
                   Assert.StartsWith("3, 1, 73 ", Readout(main))
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "line 002"))
                   Ui.Press(main, Keys.End, Keys.OemPipe)
                   Assert.StartsWith("2, 1, 37 ", Readout(main))
               End Sub)
    End Sub

    <Fact>
    Sub SearchFindsNextAndPreviousAndWraps()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("find.txt", Figs))
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "fig"))
                   Ui.Press(main, Keys.OemPipe)
                   Assert.StartsWith("1, 5, 5 ", Readout(main))
                   Ui.Press(main, Keys.F3)
                   Assert.StartsWith("2, 5, 13 ", Readout(main))
                   Ui.Press(main, Keys.F3, Keys.F3)
                   Assert.StartsWith("1, 5, 5 ", Readout(main))
                   Ui.Press(main, Keys.F9)
                   Assert.StartsWith("3, 7, 23 ", Readout(main))
               End Sub)
    End Sub

    <Fact>
    Sub CaseSensitiveSearchAndTheSearchMessages()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("find.txt", Figs))
                   Ui.Press(main, Keys.F3)
                   ' F3 with no earlier search only shows a message telling the user how to start
                   ' one.
                   Assert.Contains("USE '\' TO START A SEARCH", Ui.Messages.Last())
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "FIG"))
                   Ui.Press(main, Keys.OemQuestion)
                   Assert.StartsWith("3, 7, 23 ", Readout(main))
                   Ui.Press(main, Keys.F3)
                   Assert.StartsWith("3, 7, 23 ", Readout(main))
                   Ui.Answer(Of Form)(Sub(box) Ui.Reply(box, "fog"))
                   Ui.Press(main, Keys.OemPipe)
                   ' A miss shows the quoted search text and NOT FOUND between CRLFs.
                   Assert.Equal(vbCrLf & "'fog'  NOT FOUND" & vbCrLf & vbCrLf, Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Sub WrapUrlsAndZoomToggle()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   ' W toggles word wrap, and each direction shows its own message.
                   Ui.Press(main, Keys.W)
                   Assert.True(main.rtBox.WordWrap)
                   Assert.Contains("Wordwrap reflect what is on the screen", Ui.Messages.Last())
                   Ui.Press(main, Keys.W)
                   Assert.False(main.rtBox.WordWrap)
                   Assert.Contains("now truly", Ui.Messages.Last())
                   Dim urls = main.rtBox.DetectUrls
                   Ui.Press(main, Keys.J)
                   ' J only inverts URL detection, so the test compares against the starting value
                   ' rather than a fixed one.
                   Assert.Equal(Not urls, main.rtBox.DetectUrls)
                   Dim count = Ui.Messages.Count
                   Dim zooms As New List(Of Single)
                   For i = 1 To 4
                       Ui.Press(main, Keys.Z)
                       ' Rounding to one decimal keeps float error in ZoomFactor out of the
                       ' comparison.
                       zooms.Add(CSng(Math.Round(main.rtBox.ZoomFactor, 1)))
                   Next
                   ' Z steps the zoom by 0.2 up to 1.6, and the next press resets it to 1.0.
                   Assert.Equal({1.2F, 1.4F, 1.6F, 1.0F}, zooms)
                   ' Across the four presses only one message appears, and it asks for another
                   ' press of Z.
                   Assert.Equal(count + 1, Ui.Messages.Count)
                   Assert.Contains("PRESS 'Z' AGAIN", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Sub MouseSelectionAndCtrlACopyWithCrLf()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf & "pear" & vbLf & "plum" & vbLf))
                   ' Offset 6 is just past "apple" and its LF, so 4 characters select "pear".
                   main.rtBox.Select(6, 4)
                   ' Releasing the left button over a selection copies it, with no key press
                   ' needed.
                   Ui.Raise(main.rtBox, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Assert.Equal(vbCrLf & "COPIED TO CLIPBOARD" & vbCrLf & vbCrLf, Ui.Messages.Last())
                   Assert.Equal("pear", Clipboard.GetText())
                   main.rtBox.Select(0, 5)
                   Ui.Raise(main.rtBox, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Assert.Equal("apple", Clipboard.GetText())
                   Ui.Press(main, Keys.Control Or Keys.A)
                   ' Two mouse copies plus Ctrl+A give three copy messages.
                   Assert.Equal(3, Ui.Messages.Where(Function(m) m.Contains("COPIED TO CLIPBOARD")).Count())
                   ' Ctrl+A copies the whole text with each LF turned into CRLF.
                   Assert.Equal("apple" & vbCrLf & "pear" & vbCrLf & "plum" & vbCrLf, Clipboard.GetText())
               End Sub)
    End Sub
End Class
