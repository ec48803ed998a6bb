' Shows a flat text file read-only in a RichTextBox, with one highlighted current line, a
' one-character cursor mark and a header bar that reports line, column, file offset and character
' code. Load lays out the window and takes a path from the command line. Shown checks the
' registration file, then opens that path or shows the open dialog. After that, rtBox key and
' mouse handlers move the caret, search, jump, wrap, zoom and copy. They share form fields
' (lineNumber, lastLine, filPos, prvPos, clpStart), so HighlightCurrentLine must run after every
' caret move: it repaints the old line, paints the new one and calls Setdata to refresh the
' header. Every color is read by LoadColor from the registration line hldReg, so CheckRegis must
' run before colors reflect saved settings.
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class Form1
    ''' <summary>
    ''' Scratch string shared by nearly every method. Any call may overwrite it, so its value never
    ''' survives a call to another method here.
    ''' </summary>
    Dim wrk As String
    ''' <summary>
    ''' Shared scratch integers. FormatHdr, reached from Setdata on most caret moves, overwrites all
    ''' three.
    ''' </summary>
    Dim Tq, Tr, Tz As Integer
    ''' <summary>
    ''' 0-based index of the line last painted in highlight colors. -1 tells HighlightCurrentLine
    ''' not to repaint a previous line; -2 makes it skip painting altogether once.
    ''' </summary>
    Dim lastLine As Integer = -1
    ''' <summary>
    ''' When true and the caret stays on the same line, HighlightCurrentLine repaints the character
    ''' at prvPos in line colors, which erases the old cursor mark.
    ''' </summary>
    Dim unSelect As Boolean
    Dim selStart, selLength As Integer
    Dim firstCharPos, lineNumber, lastCharPos, wrkI As Integer
    ''' <summary>
    ''' prvPos is the previous cursor index; the prevFirst/LastCharPos pair bounds the line being
    ''' restored to base colors.
    ''' </summary>
    Dim prvPos, prevFirstCharPos, prevLastCharPos, charPos As Integer
    ''' <summary>
    ''' 0-based index in rtBox.Text of the cursor character. Setdata sets it from SelectionStart.
    ''' </summary>
    Dim filPos As Integer
    Dim Targ As String
    Dim offFlicker As Boolean = False
    Dim dingOff As Boolean = False
    Dim FSize As Long
    ''' <summary>
    ''' Index at which FindTarg starts its next IndexOf or LastIndexOf.
    ''' </summary>
    Dim prevTargPos As Integer
    ''' <summary>
    ''' File to show. After Load's ChDir it holds only a file name; UNC paths keep the full path.
    ''' </summary>
    Public inpPath As String
    Public useCase As Boolean
    ''' <summary>
    ''' Stays true once the evaluation period has ended. KeyUp then re-runs CheckRegis on every key
    ''' and does nothing else.
    ''' </summary>
    Public doReg As Boolean = False
    Public deLim As String
    Public hasHdrs, inQuotes As Boolean
    Public isEval As Boolean = False
    Public isPro As Boolean = False
    Public totLines As Integer
    ''' <summary>
    ''' First line of the registration file. Columns 1-8 hold a date and columns 15-20 are blank
    ''' during evaluation. From column 24 on, LoadColor reads 3-digit color fields.
    ''' </summary>
    Public hldReg As String
    Public refrColors As Boolean = False
    ''' <summary>
    ''' Selects the StreamReader encoding in both loaders. A value outside the five cases leaves the
    ''' reader Nothing.
    ''' </summary>
    Public Encod As String = "ASCII"
    Public CurrentDir As String
    Public RegResult As Boolean
    Public WantHelp As Boolean = False
    Public CurrDrv As String
    Dim fndTxt(9) As Integer
    ''' <summary>
    ''' Set to 1 after a search hit and reset to 0 when FindTarg wraps around.
    ''' </summary>
    Dim anyHit As Integer = 0
    Dim wrkD As Decimal
    ''' <summary>
    ''' 1-based file offset shown in the header. It adds back the CR that the box drops from each
    ''' CRLF line end.
    ''' </summary>
    Dim fPosWithCrLf As Integer
    Dim scanDown As Boolean
    Dim wrkX As String
    ''' <summary>
    ''' Start and length of the last mouse selection. A nonzero start tells HighlightCurrentLine to
    ''' clear its coloring through ClearClip.
    ''' </summary>
    Dim clpStart As Integer
    Dim clpLength As Integer
    Dim evalOver As Boolean = False
    Dim inSubmit As Boolean = False
    ''' <summary>
    ''' Width kept free for the vertical scroll bar: 20 when the file has more than 50 lines,
    ''' otherwise 0. Resize subtracts it from the box width.
    ''' </summary>
    Dim VScrollWid As Integer
    ''' <summary>
    ''' True when the file used bare LF line ends, which were converted to CRLF. Setdata then adds
    ''' no per-line CR to the offset.
    ''' </summary>
    Dim CvtedToCrLf As Boolean = False
    ''' <summary>
    ''' Zero until a file has started loading. While it is zero, FormatHdr omits the position text
    ''' and mouse clicks do not highlight.
    ''' </summary>
    Dim StartLinT As Decimal
    ''' <summary>
    ''' Builds the title from the current year. MinorVer is Today.Year minus 2015, plus one from a
    ''' fixed month-day of the year onward. If that difference is 9, the title reads V9.21 before
    ''' that day and V10.21 from it on.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        wrk = "Keys: Arrows,Home,End,PgUp,PgDown,T,B,U,D,F,G,\,F3"
        LinNoB.Top = FtrKeys.Top
        LinNoB.Text = wrk
        FtrKeys.Text = "X=Exit F1=Help"
        wrk = "List64        Sample Soft" & " - Copyright " & Date.Today.Year.ToString
        wrk = wrk & "       www.samplesoft.example"
        Dim Yr As Date = CDate("11/01/" & Date.Today.Year.ToString)
        Dim MinorVer As Integer = Date.Today.Year - 2015
        If DateDiff(DateInterval.Day, Yr, Date.Today) >= 0 Then
            MinorVer += 1
        End If
        wrk = wrk & "        V" & MinorVer.ToString & ".21"
        Me.Text = wrk
        rtBox.AcceptsTab = True
        rtBox.SelectionBackColor = LoadColor(42)
        rtBox.SelectionColor = LoadColor(51)
        Me.ShowIcon = False
        If CurrentDir = "" Then CurrentDir = System.IO.Directory.GetCurrentDirectory()
        ' Element 0 is the program itself, so an upper bound of 0 means no file was passed.
        Dim cmds() As String = System.Environment.GetCommandLineArgs
        If cmds.GetUpperBound(0) = 0 Then
            inpPath = ""
        Else
            inpPath = cmds(1)
            Tq = InStr(inpPath, ".")
            If Tq > 0 Then
                ' The text after the first dot is looked up as a whole word of this list. A
                ' matching file is refused, and Form1_Shown then offers the open dialog.
                If InStr(" jpg png tiff pdf bmp ", " " & LCase(Mid(inpPath, Tq + 1)) & " ") > 0 Then
                    wrk = vbCrLf & "List64 is a flat-file viewer. " & vbCrLf
                    wrk = wrk & "Image files cannot be displayed." & vbCrLf & vbCrLf
                    Using NewMsg = New MsgForm
                        NewMsg.MsgText = wrk
                        NewMsg.ShowDialog()
                        NewMsg.Dispose()
                    End Using
                    inpPath = ""
                    GoTo SkipPart
                End If
            End If
            ' A path with a directory makes that directory both CurrentDir and the working
            ' directory, so the bare file name left in inpPath resolves through Dir and FileInfo.
            If Path.GetDirectoryName(inpPath) <> "" Then
                CurrentDir = Path.GetDirectoryName(inpPath)
                ' UNC paths, starting with \\, are never passed to ChDir, so they keep their full
                ' path in inpPath, as OFDialog leaves them.
                If Mid(CurrentDir, 1, 2) <> "\\" Then
                    inpPath = Path.GetFileName(inpPath)
                    ChDir(CurrentDir)
                End If
            End If
        End If
        ' The drive defaults to C: and changes only when inpPath still starts with a letter and a
        ' colon.
        CurrDrv = "C:"
        If Mid(inpPath, 2, 1) = ":" Then CurrDrv = Mid(inpPath, 1, 2)
SkipPart:
        ' A scale factor of 1 leaves every multiplied size as it is. Only the added and subtracted
        ' pixel offsets below change the layout.
        wrkD = 1
        DateAndSize.Font = New Font("Lucida Console", 10)
        LinNoT.Font = New Font("Lucida Console", 10)
        LinNoB.Font = New Font("Lucida Console", 10)
        FtrKeys.Font = New Font("Lucida Console", 10)
        Hdr.Font = New Font("Lucida Console", 10)
        DateAndSize.Font = New Font(DateAndSize.Font, FontStyle.Bold)
        LinNoT.Font = New Font(LinNoT.Font, FontStyle.Bold)
        LinNoB.Font = New Font(LinNoB.Font, FontStyle.Bold)
        FtrKeys.Font = New Font(FtrKeys.Font, FontStyle.Bold)
        Hdr.Font = New Font(Hdr.Font, FontStyle.Bold)
        rtBox.Width *= wrkD
        rtBox.Height *= wrkD
        DateAndSize.Width = (DateAndSize.Width * wrkD) + 20
        Ftr.Width *= wrkD
        Hdr.Width *= wrkD
        LinNoB.Width *= wrkD
        LinNoT.Width *= wrkD
        LinNoT.Left = (LinNoT.Left * wrkD) - 20
        ' DateAndSize takes the right 40 percent of the box width.
        DateAndSize.Left = 0.6 * rtBox.Width
        DateAndSize.Width = rtBox.Width - DateAndSize.Left
        FtrKeys.Left = (FtrKeys.Left * wrkD) - 50
        DateAndSize.Top = Hdr.Top + (Hdr.Height - DateAndSize.Height) \ 2
        LinNoT.Top = DateAndSize.Top
        Ftr.Top = rtBox.Top + rtBox.Height
        FtrKeys.Top = Ftr.Top + (Ftr.Height - FtrKeys.Height) \ 2
        LinNoB.Top = FtrKeys.Top
        wrk = "Keys: Arrows,Home,End,PgUp/Down,T,B,U,D,F,G,\,F3"
        LinNoB.Text = wrk
        ' The window is 90 percent of screen height and 80 percent of screen width, centered on
        ' the screen. The text box starts at 70 percent of screen height.
        wrkI = My.Computer.Screen.Bounds.Height
        Me.Height = wrkI * 0.9
        rtBox.Height = wrkI * 0.7
        wrkI = My.Computer.Screen.Bounds.Width
        Me.Width = wrkI * 0.8
        rtBox.Width = Me.Width
        Me.Left = (wrkI - Me.Width) \ 2
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) \ 2
        FtrKeys.Left = rtBox.Left + rtBox.Width - FtrKeys.Width - 40
        ' These two labels stay hidden; FormatHdr copies their text into Hdr instead.
        LinNoT.Visible = False
        DateAndSize.Visible = False
    End Sub
    ''' <summary>
    ''' The box fills the form except two footer heights plus 38 pixels, and leaves VScrollWid free
    ''' on the right. Header and footer track its width.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        rtBox.Height = (Me.Height - (2 * Ftr.Height)) - 38
        Ftr.Top = rtBox.Top + rtBox.Height
        FtrKeys.Top = Ftr.Top + (Ftr.Height - FtrKeys.Height) \ 2
        LinNoB.Top = FtrKeys.Top
        rtBox.Width = Me.Width - VScrollWid
        Hdr.Width = rtBox.Width
        Ftr.Width = Hdr.Width
        FtrKeys.Left = rtBox.Left + rtBox.Width - FtrKeys.Width - 40
    End Sub
    ''' <summary>
    ''' Header text depends on Hdr.Width, so it is rebuilt once the drag ends rather than on every
    ''' Resize.
    ''' </summary>
    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        FormatHdr()
    End Sub
    ''' <summary>
    ''' Lays out Hdr as fixed-width text, treating 9 pixels as one column. For a Hdr 900 wide:
    ''' 900\9-2 gives 98 columns. The path goes at column 1 and the position text at 0.25*98 = 24.5,
    ''' which rounds to 24 on assignment. The date, line count and size are right-aligned, and their
    ''' leading parts are dropped until they no longer overlap the position text.
    ''' </summary>
    Sub FormatHdr()
        ' The Mid statement never lengthens a string, so the text is padded with spaces first, one
        ' for each pixel of width.
        Hdr.Text = Space(rtBox.Width)
        Mid(Hdr.Text, 1, Len(inpPath)) = inpPath
        wrkI = Hdr.Width \ 9
        wrkI = wrkI - 2
        If StartLinT <> 0 Then
            wrk = Trim(LinNoT.Text)
            wrkX = Trim(DateAndSize.Text)
            Tq = 0.25 * wrkI
            Mid(Hdr.Text, Tq, Len(wrk)) = wrk
            Tr = Tq + Len(wrk) + 3
            If Tr + Len(wrkX) <= wrkI Then
                Mid(Hdr.Text, wrkI - Len(wrkX)) = wrkX
                GoTo ChkKeys
            End If
            ' Too long: drop the date and keep the text from "#Lines" on, then in the next step
            ' only from "Bytes".
            Tz = InStr(wrkX, "#Lines")
            wrkX = Mid(wrkX, Tz)
            If Tr + Len(wrkX) <= wrkI Then
                Mid(Hdr.Text, wrkI - Len(wrkX)) = wrkX
                GoTo ChkKeys
            End If
            Tz = InStr(wrkX, "Bytes")
            wrkX = Mid(wrkX, Tz)
            If Tr + Len(wrkX) <= wrkI Then
                Mid(Hdr.Text, wrkI - Len(wrkX)) = wrkX
                GoTo ChkKeys
            End If
        End If
ChkKeys:
        ' Above 76 columns the full key list fits. Otherwise a short list is shown and FtrKeys is
        ' brought on top.
        If wrkI > 76 Then
            If InStr(LinNoB.Text, "Arrow") = 0 Then
                LinNoB.Text = "Keys: Arrows,Home,End,PgUp,PgDown,T,B,U,D,F,G,\,F3"
                LinNoB.BringToFront()
            End If
        Else
            LinNoB.Text = "Keys: T,B,U,D,F,G,\,F3"
            FtrKeys.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' CheckRegis runs first so hldReg, the colors and doReg are set before any file opens. A
    ''' command-line file that exists loads at once; otherwise the open dialog decides inpPath.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CheckRegis()
        If Not doReg Then
            If inpPath <> "" Then
                ' Dir returns an empty string when nothing matches, so a missing file falls back
                ' to the dialog.
                If Dir(inpPath) <> "" Then
                    LoadFile()
                    Exit Sub
                End If
                inpPath = ""
            End If
            Using ck1 = New OFDialog()
                ck1.ShowDialog()
                ck1.Dispose()
            End Using
            If WantHelp Then
                WantHelp = False
                Using AskHelp = New HelpForm()
                    AskHelp.ShowDialog()
                    AskHelp.Dispose()
                End Using
                rtBox.Focus()
                If refrColors Then InitColors()
                If evalOver And Not doReg Then
                    Using ck1 = New OFDialog()
                        ck1.ShowDialog()
                        ck1.Dispose()
                    End Using
                    If inpPath <> "" Then LoadFile()
                End If
            Else
                If inpPath <> "" Then LoadFile()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the highlight state so HighlightCurrentLine on the new text does not repaint a line
    ''' index left over from the previous file.
    ''' </summary>
    Private Sub LoadFile()
        prevFirstCharPos = 0 : prevLastCharPos = 0
        lineNumber = 0
        Targ = ""
        lastLine = -1
        If Mid(CurrentDir, 1, 2) <> "\\" Then ChDir(CurrentDir)
        StartLinT = (LinNoT.Left - rtBox.Left) / (rtBox.Width - 20)
        Dim TheFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(inpPath)
        FSize = TheFile.Length
        ' Files over 3,000,000 bytes go to the chunked loader. A ReadToEnd failure below also goes
        ' there.
        If FSize > 3000000 Then
            LoadLargeFile(TheFile.LastAccessTime().ToShortDateString())
            Exit Sub
        End If
        Dim objReader As System.IO.StreamReader = Nothing
        Select Case Encod
            Case "ASCII"
                objReader = New System.IO.StreamReader(inpPath, System.Text.Encoding.ASCII)
            Case "UTF7"
                objReader = New System.IO.StreamReader(inpPath, System.Text.Encoding.UTF7)
            Case "UTF8"
                objReader = New System.IO.StreamReader(inpPath, System.Text.Encoding.UTF8)
            Case "UTF32"
                objReader = New System.IO.StreamReader(inpPath, System.Text.Encoding.UTF32)
            Case "UNICODE"
                objReader = New System.IO.StreamReader(inpPath, System.Text.Encoding.Unicode)
        End Select
        Hdr.Text = Space(rtBox.Width)
        Mid(Hdr.Text, 1, Len(inpPath)) = inpPath
        Try
            wrk = objReader.ReadToEnd
        Catch ex As Exception
            objReader.Close()
            LoadLargeFile(TheFile.LastAccessTime().ToShortDateString())
            Exit Sub
        End Try
        ' NUL characters become Chr(254) so the box can show them. Setdata turns 254 back into a
        ' NUL report in the header.
        Tq = InStr(wrk, vbNullChar)
        If Tq > 0 Then
            wrk = wrk.Replace(vbNullChar, Chr(254))
        End If
        CvtedToCrLf = False
        ' Only a text with no CRLF anywhere has its bare LFs converted. CvtedToCrLf records this
        ' so Setdata's offset adds no CR per line.
        Tq = InStr(wrk, vbCrLf)
        If Tq = 0 Then
            Tq = InStr(wrk, vbLf)
            If Tq > 0 Then
                wrk = wrk.Replace(vbLf, vbCrLf)
                CvtedToCrLf = True
            End If
        End If
        Try
            ' XML is re-indented only when it has no line break, or its first one falls in the
            ' last 10 characters. A 5000-character file whose first CRLF is at 4995 qualifies,
            ' since 4995 > 4990. A parse failure is swallowed and the raw text is shown.
            If InStr(LCase(inpPath), ".xml") > 0 Then
                Tq = InStr(wrk, vbCrLf)
                If Tq > Len(wrk) - 10 Or Tq = 0 Then wrk = ShowXml(wrk)
            End If
        Catch
        End Try
        ' The box holds LF alone, as the Windows RichTextBox does with any line end; Mono's would keep
        ' the CR and count it in every position.
        rtBox.Text = wrk.Replace(vbCrLf, vbLf)
        ' The end of the text resolves to the last line, so totLines is that line's 0-based index.
        ' FSize counts bytes, not the characters the box holds.
        totLines = rtBox.GetLineFromCharIndex(rtBox.TextLength)
        ' The date shown is the last access time. The line is centered in 50 columns: a
        ' 40-character text gets (50-40)\2 = 5 leading spaces.
        wrk = TheFile.LastAccessTime.ToShortDateString & "   #Lines: " & totLines.ToString & "  Bytes: " & FSize.ToString
        Tq = 50 - Len(wrk)
        Tq = Tq \ 2
        DateAndSize.Text = Space(Tq) + wrk
        objReader.Close()
        objReader = Nothing
        VScrollWid = 0
        ' More than 50 lines reserves room for the scroll bar. StartLinT is then recomputed
        ' against the narrower box.
        If totLines > 50 Then
            VScrollWid = 20
            rtBox.Width = Me.Width - VScrollWid
        End If
        StartLinT = (LinNoT.Left - rtBox.Left) / rtBox.Width
        FormatHdr()
        ' A readme opens word-wrapped with the caret on the top visible character. Any other file
        ' marks the filPos character in cursor colors.
        If InStr(LCase(inpPath), "readme.txt") > 0 Then
            wrkI = rtBox.GetCharIndexFromPosition(New Point(1, 1))
            rtBox.WordWrap = True
            rtBox.Focus()
            rtBox.Select(wrkI, 1)
            rtBox.ScrollToCaret()
            HighlightCurrentLine()
            rtBox.Select(wrkI, 0)
        Else
            rtBox.Focus()
            HighlightCurrentLine()
            rtBox.Select(filPos, 1)
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
        End If
    End Sub
    ''' <summary>
    ''' Re-serializes the XML through an XmlDocument with 4-space indentation. XmlResolver is
    ''' Nothing, so external DTDs and entities are not fetched. Invalid XML throws, and LoadFile
    ''' catches it.
    ''' </summary>
    Private Function ShowXml(XMLString As String) As String
        Dim sb As New StringWriter()
        Dim tw As New XmlTextWriter(sb)
        ' Instruct the writer to indent the output XML.
        tw.Formatting = Formatting.Indented
        tw.Indentation = 4
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(XMLString)
        doc.Save(tw)
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Does the same cleanup as LoadFile but reads in chunks and shows a loading label first.
    ''' DoEvents lets the label paint before the long loop. Here the LF-to-CRLF test runs per chunk,
    ''' so CvtedToCrLf reflects only the last chunk read.
    ''' </summary>
    Private Sub LoadLargeFile(ByVal dt As String)
        Dim objReader As StreamReader = Nothing
        Select Case Encod
            Case "ASCII"
                objReader = New StreamReader(inpPath, System.Text.Encoding.ASCII)
            Case "UTF7"
                objReader = New StreamReader(inpPath, System.Text.Encoding.UTF7)
            Case "UTF8"
                objReader = New StreamReader(inpPath, System.Text.Encoding.UTF8)
            Case "UTF32"
                objReader = New StreamReader(inpPath, System.Text.Encoding.UTF32)
            Case "UNICODE"
                objReader = New StreamReader(inpPath, System.Text.Encoding.Unicode)
        End Select
        Using objReader
            ' A Char array declared with upper bound 65536 has 65537 elements, and each Read asks
            ' for that many.
            Dim cbuffer As Char() = New Char(65536) {}

            Dim read As Integer = 0

            Dim sb As New StringBuilder()

            LabLoading.Text = "LOADING LARGE FILE - " & FSize.ToString & " BYTES"
            LabLoading.Visible = True
            LabLoading.BringToFront()
            Application.DoEvents()
            While InlineAssignHelper(read, objReader.Read(cbuffer, 0, cbuffer.Length)) > 0
                Dim S As String = New String(cbuffer, 0, read)
                ' Convert any null characters to chr(254)
                Tq = InStr(S, vbNullChar)
                If Tq > 0 Then
                    S = S.Replace(vbNullChar, Chr(254))
                End If
                CvtedToCrLf = False
                ' Replace new lines with vbcrlf char ...
                Tq = InStr(S, vbCrLf)
                If Tq = 0 Then
                    Tq = InStr(S, vbLf)
                    If Tq > 0 Then
                        S = S.Replace(vbLf, vbCrLf)
                        CvtedToCrLf = True
                    End If
                End If
                sb.Append(S)
            End While
            LabLoading.Visible = False
            rtBox.Text = sb.ToString().Replace(vbCrLf, vbLf)

            totLines = rtBox.GetLineFromCharIndex(rtBox.TextLength)
            ' Here the date text is set without the centering padding and without a FormatHdr
            ' call.
            DateAndSize.Text = dt & "   #Lines: " & totLines.ToString & "  Bytes: " & FSize.ToString
            rtBox.Focus()
            HighlightCurrentLine()

            cbuffer = Nothing
            sb = Nothing
        End Using

    End Sub
    ''' <summary>
    ''' Stores value into target and returns it, so the While test can both save the count read and
    ''' compare it with zero.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    ''' <summary>
    ''' Passes the clicked link text to the shell. Links are detected only while J has DetectUrls
    ''' turned on.
    ''' </summary>
    Private Sub rtBox_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles rtBox.LinkClicked
        Process.Start(e.LinkText)
    End Sub
    Private Sub rtBox_MouseDown(sender As Object, e As MouseEventArgs) Handles rtBox.MouseDown
        If StartLinT <> 0 Then HighlightCurrentLine()
    End Sub
    ''' <summary>
    ''' On a drag selection, repaints the highlighted line in base colors and paints the selection
    ''' in highlight colors. It then copies the selection with LF turned back into CRLF and
    ''' confirms. lineNumber is 1-based here because Setdata set it, so lineNumber-1 is the line
    ''' index. Clipboard failures are ignored.
    ''' </summary>
    Private Sub rtBox_MouseUp(sender As Object, e As MouseEventArgs) Handles rtBox.MouseUp
        If rtBox.SelectionLength <> 0 Then
            clpStart = rtBox.SelectionStart
            clpLength = rtBox.SelectionLength + 1
            Tq = rtBox.GetFirstCharIndexFromLine(lineNumber - 1)
            Tr = rtBox.GetFirstCharIndexFromLine(lineNumber)
            If Tr = -1 Then Tr = rtBox.TextLength
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = (Tr - Tq) + 1
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            rtBox.Select(Tq, 0)
            rtBox.Select(clpStart, clpLength)
            rtBox.SelectionBackColor = LoadColor(42)
            rtBox.SelectionColor = LoadColor(51)
            rtBox.Select(clpStart, 0)
            ' A start of 0 becomes 1, which keeps clpStart above 0 for ClearClip. The copy takes
            ' the selection itself: Mid is 1-based, so it starts at SelectionStart + 1, and
            ' clpLength holds one character more than was selected.
            If clpStart = 0 Then clpStart = 1
            wrk = Mid(rtBox.Text, rtBox.SelectionStart + 1, clpLength - 1)
            wrk = wrk.Replace(vbLf, vbCrLf)
            Try
                Clipboard.SetText(wrk)
            Catch
            End Try
            wrk = vbCrLf & "COPIED TO CLIPBOARD" & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+L marks the first character of the current line and Ctrl+R the last. dingOff makes the
    ''' matching KeyUp stop before the search and toggle keys. Ctrl+A copies the whole text with
    ''' CRLF line ends.
    ''' </summary>
    Private Sub rtBox_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles rtBox.PreviewKeyDown
        If e.KeyCode = Keys.L And e.Modifiers = Keys.Control Then
            dingOff = True
            lineNumber = rtBox.GetLineFromCharIndex(firstCharPos)
            firstCharPos = rtBox.GetFirstCharIndexOfCurrentLine()
            rtBox.Select(firstCharPos, 1)
            unSelect = True
            lastLine = -1
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
        ElseIf e.KeyCode = Keys.R And e.Modifiers = Keys.Control Then
            dingOff = True
            lineNumber = rtBox.GetLineFromCharIndex(firstCharPos)
            firstCharPos = rtBox.GetFirstCharIndexOfCurrentLine()
            ' The next line's start minus 2 steps back over the LF to the last character. For
            ' "abc" at index 0 with the next line at 4, this gives 2, the "c". On the last line
            ' the text length is used.
            lastCharPos = rtBox.GetFirstCharIndexFromLine(lineNumber + 1)
            If lastCharPos = -1 Then
                lastCharPos = rtBox.TextLength
            Else
                lastCharPos = lastCharPos - 2
            End If
            rtBox.Select(lastCharPos, 1)
            unSelect = True
            lastLine = -1
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
        ElseIf e.KeyCode = Keys.A And e.Modifiers = Keys.Control Then
            rtBox.SelectionStart = 1
            rtBox.SelectionLength = Len(rtBox.Text)
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            rtBox.Select(1, Len(rtBox.Text))
            rtBox.SelectionBackColor = LoadColor(42)
            rtBox.SelectionColor = LoadColor(51)
            rtBox.Select(1, 0)
            wrk = rtBox.Text
            wrk = wrk.Replace(vbLf, vbCrLf)
            Try
                Clipboard.SetText(wrk)
            Catch
            End Try
            wrk = vbCrLf & "COPIED TO CLIPBOARD" & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
            rtBox.SelectionStart = 1
            rtBox.SelectionLength = Len(rtBox.Text)
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            rtBox.Select(1, 0)
        End If
    End Sub
    ''' <summary>
    ''' Lets only navigation keys reach the box, so no key can edit the text. Every other key is
    ''' suppressed here, but KeyUp still fires and runs its command.
    ''' </summary>
    Private Sub rtBox_KeyDown(sender As Object, e As KeyEventArgs) Handles rtBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Down
                If rtBox.WordWrap = False Then
                    ' lineNumber is 1-based and totLines is the last line's 0-based index. For
                    ' "a\nb\n", totLines is 2, and on "b" lineNumber is 2, so Down stops at the
                    ' last line that has text.
                    If lineNumber >= totLines Then
                        e.SuppressKeyPress = True
                    End If
                End If
            Case Keys.Up
                If lineNumber <= 1 Then
                    e.SuppressKeyPress = True
                End If
            Case Keys.PageDown, Keys.PageUp, Keys.End, Keys.Home
            Case Keys.Left, Keys.Right               ' Pageup/pagedown down/up/home/end
            Case Else
                e.SuppressKeyPress = True
        End Select
    End Sub
    ''' <summary>
    ''' Runs every command on key release. The order matters: exit and help first, then the
    ''' registration gate, then the empty-text gate, then navigation keys that each repaint and
    ''' leave.
    ''' </summary>
    Private Sub rtBox_KeyUp(sender As Object, e As KeyEventArgs) Handles rtBox.KeyUp
        If e.KeyCode = Keys.X Then End
        If e.KeyCode = Keys.ControlKey Then Exit Sub
        If e.KeyCode = Keys.Enter Then Exit Sub
        If e.KeyCode = Keys.F1 Then
            Using AskHelp = New HelpForm()
                AskHelp.ShowDialog()
                AskHelp.Dispose()
            End Using
            rtBox.Focus()
            If refrColors Then InitColors()
            If evalOver And Not doReg Then
                Using ck1 = New OFDialog()
                    ck1.ShowDialog()
                    ck1.Dispose()
                End Using
                If inpPath <> "" Then LoadFile()
            End If
            Exit Sub
        End If
        If doReg Then CheckRegis()
        If doReg Then Exit Sub
        ' With no text loaded, only F (open) and C (colors) get through.
        If rtBox.Text = "" Then
            If e.KeyCode = Keys.F Or e.KeyCode = Keys.C Then
            Else
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            unSelect = False
            HighlightCurrentLine()
            prvPos = filPos
            ' Selects the one character at filPos to paint it in cursor colors, then collapses the
            ' selection. The caret stays put and the colors remain.
            rtBox.Select(filPos, 1)
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        If e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Then
            unSelect = False
            HighlightCurrentLine()
            rtBox.ScrollToCaret()
            Exit Sub
        End If
        ' Show top line
        If e.KeyCode = Keys.Home Then
            rtBox.SelectionStart = 1
            rtBox.ScrollToCaret()
            HighlightCurrentLine()
            Exit Sub
        End If
        ' Show bottom line
        If e.KeyCode = Keys.End Then
            rtBox.SelectionStart = Len(rtBox.Text) - 1
            rtBox.ScrollToCaret()
            firstCharPos = rtBox.GetFirstCharIndexOfCurrentLine()
            rtBox.Select(firstCharPos, 1)
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        If e.KeyCode = Keys.T Then
            ' T puts the cursor on the top-left visible character. B uses the point 40 pixels
            ' above the box bottom, near the last visible line.
            wrkI = rtBox.GetCharIndexFromPosition(New Point(1, 1))
            lineNumber = rtBox.GetLineFromCharIndex(wrkI)
            filPos = wrkI : prvPos = wrkI
            rtBox.Select(filPos, 1)
            unSelect = False
            HighlightCurrentLine()
            Exit Sub
        End If
        If e.KeyCode = Keys.B Then
            wrkI = rtBox.GetCharIndexFromPosition(New Point(1, rtBox.Height - 40))
            filPos = wrkI : prvPos = wrkI
            rtBox.Select(filPos, 1)
            unSelect = False
            HighlightCurrentLine()
            Exit Sub
        End If
        ' And binds tighter than Or, so this matches L with any modifier except Ctrl, or
        ' Shift+Tab. The cursor moves 10 characters left, stopping at 0.
        If (e.KeyCode = Keys.L Or e.KeyCode = Keys.Tab And e.Modifiers = Keys.Shift) AndAlso e.Modifiers <> Keys.Control Then
            prvPos = filPos
            filPos -= 10
            If filPos < 0 Then filPos = 0
            rtBox.Select(filPos, 1)
            unSelect = True
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        ' Shift+Tab has already left above, so this catches R, or Tab without Shift. The cursor
        ' moves 10 characters right, stopping at the text length.
        If (e.KeyCode = Keys.R Or e.KeyCode = Keys.Tab) AndAlso e.Modifiers <> Keys.Control Then
            prvPos = filPos
            filPos += 10
            If filPos > rtBox.Text.Length Then filPos = rtBox.Text.Length
            rtBox.Select(filPos, 1)
            unSelect = True
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        If e.KeyCode = Keys.Left Then
            prvPos = filPos
            filPos -= 1
            If filPos < 0 Then filPos = 0
            rtBox.Select(filPos, 1)
            unSelect = True
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        If e.KeyCode = Keys.Right Then
            prvPos = filPos
            filPos += 1
            rtBox.Select(filPos, 1)
            unSelect = True
            HighlightCurrentLine()
            rtBox.SelectionBackColor = LoadColor(60)
            rtBox.SelectionColor = LoadColor(69)
            rtBox.Select(filPos, 0)
            Exit Sub
        End If
        ' Jumps 10 lines down unless within 10 of the end. The current line is repainted in base
        ' colors first, because GoToLine's off-screen path does not restore it. With lineNumber 5,
        ' GoToLine(15) lands on line index 14.
        If e.KeyCode = Keys.D Then
            If lineNumber + 10 >= totLines Then
                GoTo SkipDn
            End If
            Tq = rtBox.GetFirstCharIndexFromLine(lineNumber - 1)
            Tr = rtBox.GetFirstCharIndexFromLine(lineNumber)
            If Tr = -1 Then Tr = rtBox.TextLength
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = Tr - Tq
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            rtBox.Select(Tq, 0)
            GoToLine(lineNumber + 10)
        End If
SkipDn:
        If e.KeyCode = Keys.U Then
            If lineNumber - 10 <= 0 Then
                GoTo SkipUp
            End If
            Tq = rtBox.GetFirstCharIndexFromLine(lineNumber - 1)
            Tr = rtBox.GetFirstCharIndexFromLine(lineNumber)
            If Tr = -1 Then Tr = rtBox.TextLength
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = Tr - Tq
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            rtBox.Select(Tq, 0)
            GoToLine(lineNumber - 10)
        End If
SkipUp:
        ' Set by Ctrl+L and Ctrl+R, so their key release does not go on to the search and toggle
        ' keys below. End leaves by its own Exit Sub; a flag set there ate the next command key.
        If dingOff Then
            dingOff = False
            Exit Sub
        End If
        ' F3 repeats the last search forward and F9 backward, using the case setting of the search
        ' that started it.
        If e.KeyCode = Keys.F3 Then
            If Targ <> "" Then
                scanDown = True
                FindTarg(useCase, True)
            Else
                wrk = vbCrLf & "USE '\' TO START A SEARCH" & vbCrLf
                wrk = wrk & "USE '/' TO START A CASE-SENSITIVE SEARCH" & vbCrLf & vbCrLf
                Using NewMsg = New MsgForm
                    NewMsg.MsgText = wrk
                    NewMsg.ShowDialog()
                    NewMsg.Dispose()
                End Using
                rtBox.Focus()
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.F9 Then
            If Targ <> "" Then
                scanDown = False
                FindTarg(useCase, True)
            Else
                wrk = vbCrLf & "USE '\' TO START A SEARCH" & vbCrLf
                wrk = wrk & "USE '/' TO START A CASE-SENSITIVE SEARCH" & vbCrLf & vbCrLf
                Using NewMsg = New MsgForm
                    NewMsg.MsgText = wrk
                    NewMsg.ShowDialog()
                    NewMsg.Dispose()
                End Using
                rtBox.Focus()
            End If
            Exit Sub
        End If
        ' The backslash key starts a case-insensitive search and the slash key a case-sensitive
        ' one. Each clears earlier hit state and scans down from the cursor.
        If e.KeyValue = Keys.OemPipe Then
            rtBox.Focus()
            Targ = InputBox("ENTER TEXT TO FIND.", "", "", Me.Width \ 2, Me.Height \ 2)
            If Targ = "" Then Exit Sub
            Array.Clear(fndTxt, 0, fndTxt.Length)
            anyHit = 0
            useCase = False
            scanDown = True
            FindTarg(False, False)
        End If
        If e.KeyValue = Keys.OemQuestion Then
            rtBox.Focus()
            Targ = InputBox("ENTER CASE-SENSITIVE TEXT TO FIND.", "", "", Me.Width \ 2, Me.Height \ 2)
            If Targ = "" Then Exit Sub
            Array.Clear(fndTxt, 0, fndTxt.Length)
            anyHit = 0
            useCase = True
            scanDown = True
            FindTarg(True, False)
        End If
        ' Toggles word wrap and keeps the top visible character in view. Wrapping changes which
        ' display line each index falls on, so the old highlight is cleared first.
        If e.KeyCode = Keys.W Then
            Tq = rtBox.GetFirstCharIndexFromLine(lineNumber - 1)
            Tr = rtBox.GetFirstCharIndexFromLine(lineNumber)
            If Tr = -1 Then Tr = rtBox.TextLength
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = Tr - Tq
            rtBox.SelectionBackColor = LoadColor(24)
            rtBox.SelectionColor = LoadColor(33)
            wrkI = rtBox.GetCharIndexFromPosition(New Point(1, 1))
            If rtBox.WordWrap Then
                rtBox.WordWrap = False
            Else
                rtBox.WordWrap = True
                rtBox.Focus()
            End If
            rtBox.Select(wrkI, 1)
            rtBox.ScrollToCaret()
            unSelect = False
            HighlightCurrentLine()
            rtBox.Select(wrkI, 0)
            If rtBox.WordWrap Then
                wrk = vbCrLf & "The Line# and Byte positions shown in the Header after " & vbCrLf
                wrk = wrk & "  Wordwrap reflect what is on the screen, and not what" & vbCrLf
                wrk = wrk & "  is in the raw datafile."
                wrk = wrk & vbCrLf & vbCrLf
            Else
                wrk = vbCrLf & "Line# and Byte positions in the Header now truly " & vbCrLf
                wrk = wrk & "represent the raw datafile." & vbCrLf & vbCrLf
            End If
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
                rtBox.Focus()
            End Using
        End If
        If e.KeyCode = Keys.J Then
            If rtBox.DetectUrls Then
                rtBox.DetectUrls = False
            Else
                rtBox.DetectUrls = True
            End If
        End If
        If e.KeyCode = Keys.F Then
            rtBox.Clear()
            DateAndSize.Text = ""
            LinNoT.Text = ""
            Hdr.Text = ""
            rtBox.Width = Me.Width
            rtBox.Focus()
            Using ck1 = New OFDialog()
                ck1.ShowDialog()
                ck1.Dispose()
            End Using
            If inpPath = "" Then
                Exit Sub
            Else
                rtBox.WordWrap = False
            End If
            LoadFile()
            Exit Sub
        End If
        ' Assigning a non-numeric reply to the Integer throws. The catch turns it into 0, which
        ' the range check rejects, as it does Cancel.
        If e.KeyCode = Keys.G Then
            wrk = "GO TO LINE#: (1-" & totLines.ToString & ")"
            Try
                wrkI = InputBox(wrk, "", "", Me.Width \ 2, Me.Height \ 2)
            Catch
                wrkI = 0
            End Try
            If wrkI < 1 Or wrkI > totLines Then Exit Sub
            GoToLine(wrkI)
        End If
        If e.KeyCode = Keys.M Then
            BldGridInp()
        End If
        ' Steps the zoom from 1 upward by 0.2 and back to 1 after 1.6. The hint appears only on
        ' the first step above 1.
        If e.KeyCode = Keys.Z Then
            If rtBox.ZoomFactor < 1.6 Then
                rtBox.ZoomFactor += 0.2
            Else
                rtBox.ZoomFactor = 1
            End If
            If rtBox.ZoomFactor > 1 And rtBox.ZoomFactor < 1.3 Then
                wrk = vbCrLf & "PRESS 'Z' AGAIN, TO TOGGLE THROUGH" & vbCrLf
                wrk = wrk & "FOUR AVAILABLE FONT SIZES." & vbCrLf & vbCrLf
                Using NewMsg = New MsgForm
                    NewMsg.MsgText = wrk
                    NewMsg.ShowDialog()
                    NewMsg.Dispose()
                End Using
            End If
        End If
        If e.KeyCode = Keys.C Then
            Using NewC = New SetColors()
                NewC.ShowDialog()
                NewC.Dispose()
                InitColors()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Repaints the previous line (lastLine) in base colors and the caret's line in highlight
    ''' colors, then restores the caller's selection and calls Setdata. lineNumber is 0-based from
    ''' here until Setdata makes it 1-based, and lastLine is stored 0-based.
    ''' </summary>
    Private Sub HighlightCurrentLine()
        selStart = rtBox.SelectionStart
        selLength = rtBox.SelectionLength
        firstCharPos = rtBox.GetFirstCharIndexOfCurrentLine()
        lineNumber = rtBox.GetLineFromCharIndex(firstCharPos)
        lastCharPos = rtBox.GetFirstCharIndexFromLine(lineNumber + 1)
        If lastCharPos = -1 Then
            lastCharPos = rtBox.TextLength
        End If
        If lineNumber <> lastLine Then
            If lastLine = -1 Then
                lastLine = 0
            Else
                If lastLine = -2 Then
                    lastLine = 0
                    GoTo SkipFix
                Else
                    ' The stored line may no longer exist, for example after a new file. Then
                    ' nothing is repainted and lastLine follows the caret.
                    prevFirstCharPos = rtBox.GetFirstCharIndexFromLine(lastLine)
                    If prevFirstCharPos = -1 Then
                        lastLine = lineNumber
                        GoTo SkipFix
                    End If
                    prevLastCharPos = rtBox.GetFirstCharIndexFromLine(lastLine + 1)
                    If prevLastCharPos = -1 Then
                        prevLastCharPos = rtBox.TextLength
                    End If
                    rtBox.SelectionStart = prevFirstCharPos
                    rtBox.SelectionLength = prevLastCharPos - prevFirstCharPos
                    rtBox.SelectionBackColor = LoadColor(24)
                    rtBox.SelectionColor = LoadColor(33)
                End If
            End If
            rtBox.SelectionStart = firstCharPos
            rtBox.SelectionLength = lastCharPos - firstCharPos
            ' Only a line with characters gets colors.
            If rtBox.SelectionLength > 0 Then
                rtBox.SelectionBackColor = LoadColor(42)
                rtBox.SelectionColor = LoadColor(51)
            End If
        End If
        ' Any mouse-selection coloring left over is cleared after the line highlight is painted.
        If clpStart > 0 Then
            ClearClip()
            clpStart = 0
            clpLength = 0
        End If
SkipFix:
        If lineNumber = lastLine Then
            If unSelect Then
                rtBox.SelectionStart = prvPos
                rtBox.SelectionLength = 1
                rtBox.SelectionBackColor = LoadColor(42)
                rtBox.SelectionColor = LoadColor(51)
            End If
        End If
        lastLine = lineNumber
        rtBox.SelectionStart = selStart
        rtBox.SelectionLength = selLength
        Setdata()
    End Sub
    Private Sub Setdata()
        firstCharPos = rtBox.GetFirstCharIndexOfCurrentLine()
        lineNumber = rtBox.GetLineFromCharIndex(firstCharPos) + 1
        prvPos = filPos
        filPos = rtBox.SelectionStart
        fPosWithCrLf = filPos + 1
        If CvtedToCrLf = False Then
            fPosWithCrLf = filPos + lineNumber
        End If
        charPos = filPos - rtBox.GetFirstCharIndexOfCurrentLine()

        Try
            ' Mid returns an empty string when the caret is at the end of the text, and the header
            ' is then left as it was.
            wrk = Mid(rtBox.Text, rtBox.SelectionStart + 1, 1)
        Catch
            wrk = " "
        End Try
        If wrk <> "" Then
            wrkX = wrk
            If Asc(wrk) = 10 Then wrkX = "LF"
            If Asc(wrk) = 13 Then wrkX = "CR"
            If Asc(wrk) = 254 Then
                wrkX = "NUL"
                wrk = vbNullChar
            End If
            LinNoT.Text = lineNumber.ToString & ", " & (charPos + 1).ToString & ", " & fPosWithCrLf.ToString & "  Asc: " & Asc(wrk).ToString & " (" & wrkX & ")"
            FormatHdr()
        End If
    End Sub
    ''' <summary>
    ''' Searches for Targ from the cursor in the scanDown direction. A repeat search starts one
    ''' character past the cursor so the same hit is not found again. A miss wraps once to the text
    ''' start or end with ck2 set, and a second miss shows NOT FOUND. A hit repaints the old line,
    ''' paints only the matched text and updates the header.
    ''' </summary>
    Private Sub FindTarg(CaseSen As Boolean, GetNext As Boolean)
        Dim startPos, lastPos As Integer
        Dim firstLine, lastScrnLine As Integer
        Dim ck2 As Boolean = False
        rtBox.Focus()
        prevTargPos = filPos
        If GetNext Then
            If scanDown Then
                prevTargPos = prevTargPos + 1
            Else
                prevTargPos = prevTargPos - 1
                If prevTargPos < 0 Then prevTargPos = rtBox.Text.Length
            End If
        End If
lookLoop:
        startPos = rtBox.GetCharIndexFromPosition(New Point(1, 1))
        lastPos = rtBox.GetCharIndexFromPosition(New Point(1, rtBox.Height - 40))
        firstLine = rtBox.GetLineFromCharIndex(startPos)
        lastScrnLine = rtBox.GetLineFromCharIndex(lastPos)
        wrkI = rtBox.Text.Length
        If scanDown Then
            If CaseSen Then
                Try
                    Tq = rtBox.Text.IndexOf(Targ, prevTargPos, (wrkI - prevTargPos), System.StringComparison.CurrentCulture)
                Catch
                    Tq = -1
                End Try
            Else
                Try
                    Tq = rtBox.Text.IndexOf(Targ, prevTargPos, (wrkI - prevTargPos), System.StringComparison.CurrentCultureIgnoreCase)
                Catch
                    Tq = -1
                End Try
            End If
        End If
        If Not scanDown Then
            If CaseSen Then
                Try
                    ' LastIndexOf with a count of prevTargPos+1 searches from prevTargPos back to
                    ' index 0.
                    Tq = rtBox.Text.LastIndexOf(Targ, prevTargPos, (prevTargPos + 1), System.StringComparison.CurrentCulture)
                Catch
                    Tq = -1
                End Try
            Else
                Try
                    Tq = rtBox.Text.LastIndexOf(Targ, prevTargPos, (prevTargPos + 1), System.StringComparison.CurrentCultureIgnoreCase)
                Catch
                    Tq = -1
                End Try
            End If
        End If
        If Tq = -1 And anyHit = 0 And ck2 Then
            wrk = vbCrLf & "'" + Targ + "'  NOT FOUND" & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
                rtBox.Focus()
            End Using
            rtBox.Focus()
            Exit Sub
        End If
        If Tq = -1 And scanDown Then
            prevTargPos = 0
            anyHit = 0
            ck2 = True
            GoTo lookLoop
        End If
        If Tq = -1 And Not scanDown Then
            prevTargPos = rtBox.Text.Length
            anyHit = 0
            ck2 = True
            GoTo lookLoop
        End If
        anyHit = 1
        rtBox.SelectionStart = Tq
        lineNumber = rtBox.GetLineFromCharIndex(Tq)
        prevFirstCharPos = rtBox.GetFirstCharIndexFromLine(lastLine)
        prevLastCharPos = rtBox.GetFirstCharIndexFromLine(lastLine + 1)
        If prevLastCharPos = -1 Then
            prevLastCharPos = rtBox.TextLength
        End If
        rtBox.SelectionStart = prevFirstCharPos
        rtBox.SelectionLength = prevLastCharPos - prevFirstCharPos
        rtBox.SelectionBackColor = LoadColor(24)
        rtBox.SelectionColor = LoadColor(33)
        lastLine = lineNumber
        If Tq >= startPos And Tq <= lastPos Then    ' Show; it's on scrn
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = Len(Targ)
            rtBox.SelectionBackColor = LoadColor(42)
            rtBox.SelectionColor = LoadColor(51)
        Else
            wrkI = (lastScrnLine - firstLine) \ 3   ' Move one 3rd page down
            Try
                Tr = rtBox.GetFirstCharIndexFromLine(lineNumber - wrkI)
            Catch
                Tr = 0
            End Try
            If Tr < 0 Then Tr = 0   ' Mono returns -1 for a negative line rather than throwing
            rtBox.SelectionStart = Tr
            rtBox.ScrollToCaret()
            rtBox.SelectionStart = Tq
            rtBox.SelectionLength = Len(Targ)
            rtBox.SelectionBackColor = LoadColor(42)
            rtBox.SelectionColor = LoadColor(51)
        End If
        ' Setdata takes filPos from the match start, so the next F3 begins one character after it.
        Setdata()
        rtBox.Select(filPos, 0)
    End Sub
    ''' <summary>
    ''' lin is 1-based. A visible target only moves the caret. An off-screen target is scrolled to
    ''' from a third of a page above, then highlighted with lastLine -1 so no previous line is
    ''' repainted; callers D and U restore it themselves.
    ''' </summary>
    Private Sub GoToLine(ByVal lin As Integer)
        Dim firstLine, lastScrnLine As Integer
        Tq = rtBox.GetFirstCharIndexFromLine(lin - 1)
        Dim startPos = rtBox.GetCharIndexFromPosition(New Point(1, 1))
        Dim lastPos = rtBox.GetCharIndexFromPosition(New Point(1, rtBox.Height - 40))
        firstLine = rtBox.GetLineFromCharIndex(startPos)
        lastScrnLine = rtBox.GetLineFromCharIndex(lastPos)
        If lin >= firstLine + 1 And lin <= lastScrnLine + 1 Then
            rtBox.Select(Tq, 0)
            unSelect = False
            HighlightCurrentLine()
        Else    'If it's not on the screen, go to it
            lastLine = lin - 1
            wrkI = (lastScrnLine - firstLine) \ 3   ' Move one 3rd page down
            Try
                Tr = rtBox.GetFirstCharIndexFromLine((lin - 1) - wrkI)
            Catch
                Tr = 0
            End Try
            If Tr < 0 Then Tr = 0   ' Mono returns -1 for a negative line rather than throwing
            rtBox.SelectionStart = Tr
            rtBox.ScrollToCaret()
            rtBox.Select(Tq, 0)
            lastLine = -1
            unSelect = False
            HighlightCurrentLine()
        End If
    End Sub
    Private Sub ClearClip()
        Dim tmpLine As Integer
        tmpLine = rtBox.GetLineFromCharIndex(clpStart)
        tmpLine = tmpLine - 2
        If tmpLine < 0 Then tmpLine = 0
        Dim lastline As Integer = rtBox.GetLineFromCharIndex(clpStart + clpLength)
        Dim StartPos As Integer = rtBox.GetFirstCharIndexFromLine(tmpLine)
        Dim Endpos As Integer = rtBox.GetFirstCharIndexFromLine(lastline + 2)
        If Endpos = -1 Then Endpos = rtBox.Text.Length
        rtBox.SelectionStart = StartPos
        rtBox.SelectionLength = Endpos - StartPos
        rtBox.SelectionBackColor = LoadColor(24)
        rtBox.SelectionColor = LoadColor(33)
        rtBox.Select(clpStart, 0)
    End Sub
    ''' <summary>
    ''' Refuses files over 10,000 lines. The grid opens only when the attribute dialog returns OK
    ''' and deLim is not empty, sized to 90 percent of the box and starting at the current 1-based
    ''' lineNumber.
    ''' </summary>
    Private Sub BldGridInp()
        If totLines > 10000 Then
            wrk = vbCrLf
            wrk = wrk & "FOR FILES OVER 10,000 LINES, IT IS MORE" & vbCrLf
            wrk = wrk & " EFFICIENT TO USE EXCEL." & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
            Exit Sub
        End If
        Using GetGridAtt = New AttDgrid()
            Dim gridRes As DialogResult = GetGridAtt.ShowDialog()
            GetGridAtt.Dispose()
            If gridRes <> DialogResult.OK Then Exit Sub
        End Using
        If deLim = "" Then Exit Sub
        Using ToGrid = New ToDgrid()
            ToGrid.Width = 0.9 * (rtBox.Width)
            ToGrid.Left = rtBox.Left + 0.05 * (rtBox.Width)
            ToGrid.Height = 0.9 * (rtBox.Height)
            ToGrid.Top = rtBox.Top + 0.05 * (rtBox.Height)
            ToGrid.currRow = lineNumber
            ToGrid.deLim = deLim
            ToGrid.hasHdrs = hasHdrs
            ToGrid.inQuotes = inQuotes
            ToGrid.ShowDialog()
            ToGrid.Dispose()
        End Using
    End Sub
    ''' <summary>
    ''' Reads the registration line from the lreg file in the public List64 folder and sets isPro,
    ''' or isEval with a days-left notice, or expiry. The folder and the file are created when
    ''' missing, and the program ends if the folder cannot be created.
    ''' </summary>
    Private Sub CheckRegis()
        Targ = IO.Path.Combine(Environ("PUBLIC"), "List64", "lreg")
        If Not Directory.Exists(Path.GetDirectoryName(Targ)) Then
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(Targ))
                CreateLreg("ok")
            Catch ex As Exception
                wrk = vbCrLf & "CANNOT CREATE THE C:\USERS\PUBLIC\LIST64 DIRECTORY."
                wrk = wrk & "EMAIL TO support@samplesoft.example FOR HELP."
                wrk = wrk & vbCrLf & vbCrLf
                Using NewMsg = New MsgForm
                    NewMsg.MsgText = wrk
                    NewMsg.ShowDialog()
                    NewMsg.Dispose()
                End Using
                End
            End Try
        End If
        ' Setting the attribute fails when the file does not exist, and the catch then writes a
        ' fresh one. It also makes the file non-hidden before reading.
        Try
            File.SetAttributes(Targ, FileAttributes.Archive)
        Catch
            CreateLreg("ok")
        End Try
        wrk = ""
        Try
            wrkI = FreeFile()
            FileOpen(wrkI, Targ, OpenMode.Input, OpenAccess.Read)
            wrk = LineInput(wrkI)
            hldReg = wrk
            FileClose(wrkI)
        Catch
        End Try
        File.SetAttributes(Targ, FileAttributes.Hidden)
        InitColors()
        ' If the line lacks this machine name (first 20 characters) and columns 15-20 of the line
        ' read are not blank, the file is rewritten and read again.
        wrkX = Trim(System.Environment.MachineName)
        If Len(wrkX) > 20 Then wrkX = Mid(wrkX, 1, 20)
        If InStr(hldReg, wrkX) = 0 And Mid(wrk, 15, 6) <> "      " Then
            File.SetAttributes(Targ, FileAttributes.Archive)
            hldReg = ""
            CreateLreg("ok")
            Try
                wrkI = FreeFile()
                FileOpen(wrkI, Targ, OpenMode.Input, OpenAccess.Read)
                hldReg = LineInput(wrkI)
                FileClose(wrkI)
            Catch
            End Try
        End If
        ' CreateLreg writes eight spaces from column 14, so a fresh file has columns 15-20 blank
        ' and stays in evaluation.
        If Mid(hldReg, 15, 6) <> "      " Then
            isPro = True
            Exit Sub
        End If

        isEval = True
        ' ------------- EVAL PERIOD IS 10 DAYS - change in Regis.vb also
        Tq = DateDiff("d", CDate(Mid(hldReg, 1, 8)), Date.Today)
        wrkI = 10 - Tq
        If wrkI > 0 And wrkI < 11 Then
            wrk = vbCrLf
            wrk = wrk & wrkI.ToString & " Demo-days Left" & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
        Else
            wrk = vbCrLf & "DEMO PERIOD HAS EXPIRED." & vbCrLf & "IF YOU HAVE ENJOYED USING THIS PRODUCT, YOU MAY PURCHASE IT FROM:" & vbCrLf & vbCrLf & "    SAMPLE SOFT" & vbCrLf & "    100 MAIN ST" & vbCrLf & "    ANYTOWN, ST 00000" & vbCrLf & "       support@samplesoft.example" & vbCrLf & "       www.samplesoft.example" & vbCrLf & vbCrLf & "  CLICK THE PAYPAL  'BUY NOW'  LINK AT THE BOTTOM OF:" & vbCrLf & vbCrLf & Space(30) & "www.samplesoft.example/List64.aspx  " & vbCrLf & vbCrLf & "  OR CLICK THE LINK BELOW." & vbCrLf & vbCrLf
            Using NewMsg = New MsgForm
                NewMsg.MsgText = wrk
                NewMsg.LinkList64.Visible = True
                NewMsg.ShowDialog()
                NewMsg.Dispose()
            End Using
            inpPath = ""
            doReg = True
            evalOver = True
            Using NewReg = New Regis()
                NewReg.ShowDialog()
                NewReg.Dispose()
            End Using
            rtBox.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes one line: the date as MM/DD/YY, a space, HHMM, eight spaces, "Y", a 1 or 2 flag, then
    ''' a fixed run of digits from column 24, where LoadColor's fields begin, and 404 spaces.
    ''' </summary>
    Private Sub CreateLreg(ByVal Flg As String)
        wrkI = FreeFile()
        FileOpen(wrkI, Targ, OpenMode.Output, OpenAccess.Write)
        Dim currT As DateTime = Now
        If inSubmit Then currT = DateAdd(DateInterval.Day, 240, Date.Now)
        Print(wrkI, Format(currT.Month, "00") & "/")
        Print(wrkI, Format(currT.Day, "00") & "/")
        If Len(currT.Year) = 4 Then
            ' The year is written as the 3rd and 4th characters of its text.
            wrk = Mid(currT.Year, 3, 2)
            Print(wrkI, wrk)
        Else
            Print(wrkI, Format(currT.Year, "00"))
        End If
        Print(wrkI, " ")
        Print(wrkI, Format(currT.Hour, "00"))
        Print(wrkI, Format(currT.Minute, "00"))
        Print(wrkI, Space(8))
        Print(wrkI, "Y")
        If Flg = "ok" Then
            Print(wrkI, "1")
        Else
            Print(wrkI, "2")
        End If
        Print(wrkI, "1282551280  0  0  0  0  12825525525525525525564 0  64 0  0  255255255255")
        PrintLine(wrkI, Space(404))
        FileClose(wrkI)
    End Sub
    ''' <summary>
    ''' Applies the header colors (fields at 78 and 87) to all header and footer labels, and the
    ''' base line colors (24 and 33) to the box.
    ''' </summary>
    Private Sub InitColors()
        Hdr.BackColor = LoadColor(78)
        Ftr.BackColor = Hdr.BackColor
        FtrKeys.BackColor = Hdr.BackColor
        LinNoB.BackColor = Hdr.BackColor
        LinNoT.BackColor = Hdr.BackColor
        DateAndSize.BackColor = Hdr.BackColor
        Hdr.ForeColor = LoadColor(87)
        Ftr.ForeColor = Hdr.ForeColor
        FtrKeys.ForeColor = Hdr.ForeColor
        LinNoB.ForeColor = Hdr.ForeColor
        LinNoT.ForeColor = Hdr.ForeColor
        DateAndSize.ForeColor = Hdr.ForeColor
        rtBox.BackColor = LoadColor(24)
        rtBox.ForeColor = LoadColor(33)
    End Sub
    Private Sub EvalProMsg()
        wrk = vbCrLf & "THIS IS A PRO-VERSION FEATURE," & vbCrLf
        wrk = wrk & "ENABLED DURING THE EVALUATION PERIOD." & vbCrLf & vbCrLf
        Using NewMsg = New MsgForm
            NewMsg.MsgText = wrk
            NewMsg.ShowDialog()
            NewMsg.Dispose()
        End Using
    End Sub
    Private Sub ProMsg()
        wrk = vbCrLf & "THIS IS A PRO-VERSION FEATURE." & vbCrLf & vbCrLf
        Using NewMsg = New MsgForm
            NewMsg.MsgText = wrk
            NewMsg.ShowDialog()
            NewMsg.Dispose()
        End Using
    End Sub
    ''' <summary>
    ''' Reads three 3-digit numbers at pos, pos+3 and pos+6 of hldReg as red, green and blue; pos 24
    ''' reads columns 24-26, 27-29 and 30-32. Pairs 9 apart serve as back and fore colors: 24/33
    ''' base, 42/51 highlight, 60/69 cursor, 78/87 header. Any failure falls back to the same
    ''' positions of the built-in string, whose 23 leading spaces align it with hldReg's columns.
    ''' </summary>
    Private Function LoadColor(ByVal pos As Integer) As Color
        wrk = Space(23)
        wrk = wrk & "  0  0255255255255255255  0  0  0  0"
        wrk = wrk & "255  0  0255255255255  0  0255255255"
        Dim rValue As Color
        Try
            rValue = Color.FromArgb(CInt(Mid(hldReg, pos, 3)), CInt(Mid(hldReg, pos + 3, 3)), CInt(Mid(hldReg, pos + 6, 3)))
        Catch
            rValue = Color.FromArgb(CInt(Mid(wrk, pos, 3)), CInt(Mid(wrk, pos + 3, 3)), CInt(Mid(wrk, pos + 6, 3)))
        End Try
        Return rValue
    End Function
    ''' <summary>
    ''' Marks every typed character as handled, so these header labels ignore typing.
    ''' </summary>
    Private Sub DateAndSize_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateAndSize.KeyPress, _
    LinNoT.KeyPress, LinNoB.KeyPress
        e.Handled = True
    End Sub
End Class
