' Lets the user pick colours for eight display parts (grid, selection, character and header, each
' with a back and fore colour) and stores them in a one-line settings file. On load the line is
' read into hldReg, and Show8Flds paints every swatch and preview box from it. Each swatch click
' or template choice rewrites a fixed nine-character slot of hldReg and repaints. Closing writes
' the line back only when it differs from the copy taken at load, and also hands it to Form1.
Imports System.IO

Public Class SetColors

    Dim wrk As String
    Dim wrkI As Integer
    Dim boxNo As Integer
    ''' <summary>
    ''' Scratch components shared between LoadRGB and its callers: LoadRGB fills them and the caller
    ''' must read them before the next LoadRGB call overwrites them.
    ''' </summary>
    Dim cRed As Integer
    Dim cGreen As Integer
    Dim cBlue As Integer
    ''' <summary>
    ''' Full path of the settings file, built from the PUBLIC environment folder; PutRegRecord
    ''' reuses it.
    ''' </summary>
    Dim Targ As String
    ''' <summary>
    ''' Working copy of the settings line. Columns 24 to 95 hold eight colours, each as three
    ''' 3-character fields for red, green and blue, left-aligned and space-padded.
    ''' </summary>
    Dim hldReg As String
    Dim clr As System.Drawing.Color
    ''' <summary>
    ''' Snapshot of the line as read, compared against hldReg on close to decide whether to write.
    ''' </summary>
    Dim orgReg As String

    Private Sub SetColors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        wrk = vbCrLf & "CLICK ON A COLOR, TO SELECT A NEW COLOR."
        wrk = wrk & vbCrLf & "     OR, SELECT A TEMPLATE" & vbCrLf & vbCrLf
        Notes.Text = wrk
        wrk = ""


        ' File.SetAttributes replaces the whole attribute set, so this drops any other attributes
        ' the file had; the file is marked Hidden again after reading.
        Targ = IO.Path.Combine(Environ("PUBLIC"), "List64", "lreg")
        File.SetAttributes(Targ, FileAttributes.Archive)
        Try
            wrkI = FreeFile()
            FileOpen(wrkI, Targ, OpenMode.Input, OpenAccess.Read)
            ' Only the first line of the file is read; everything else in the file is ignored.
            hldReg = LineInput(wrkI)
            orgReg = hldReg
            FileClose(wrkI)
        Catch
            FileClose(wrkI)
        End Try
        File.SetAttributes(Targ, FileAttributes.Hidden)
        '          1234567890123456789012345678901234567890123456789012345678901234567890123456789012345678
        'hldReg 1  1282551280  0  0  12864 0  25525525525525525564 0  64 0  0  255255255255 2550  0  2550

        Show8Flds()

    End Sub

    ''' <summary>
    ''' Loads the colour whose slot starts at pos into cRed, cGreen and cBlue. For example, with the
    ''' Default template, pos 24 reads "128", "255", "128" and pos 33 reads "0  " three times,
    ''' giving black.
    ''' </summary>
    Private Sub LoadRGB(ByVal pos As Integer)
        ' A blank red field marks an unset slot; only then do the built-in fallbacks below apply.
        If Mid(hldReg, pos, 3) <> "   " Then
            cRed = Mid(hldReg, pos, 3)
            cGreen = Mid(hldReg, pos + 3, 3)
            cBlue = Mid(hldReg, pos + 6, 3)
            GoTo SkipDefaults
        End If
        ' Each fallback is tied to one of the eight slot starts; any other pos leaves the previous
        ' cRed, cGreen and cBlue unchanged.
        If pos = 24 Then
            cRed = 0
            cGreen = 0
            cBlue = 255
        End If
        If pos = 33 Then
            cRed = 255
            cGreen = 255
            cBlue = 255
        End If
        If pos = 42 Then
            cRed = 255
            cGreen = 255
            cBlue = 0
        End If
        If pos = 51 Then
            cRed = 0
            cGreen = 0
            cBlue = 0
        End If
        If pos = 60 Then
            cRed = 255
            cGreen = 0
            cBlue = 0
        End If
        If pos = 69 Then
            cRed = 255
            cGreen = 255
            cBlue = 255
        End If
        If pos = 78 Then
            cRed = 255
            cGreen = 0
            cBlue = 0
        End If
        If pos = 87 Then
            cRed = 255
            cGreen = 255
            cBlue = 255
        End If
SkipDefaults:
    End Sub

    ''' <summary>
    ''' Writes only when something changed. Choosing a template and then setting the same colours
    ''' back by hand compares equal, so nothing is written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If hldReg <> orgReg Then
            Call PutRegRecord()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each swatch handler follows this pattern with its own slot: 24 here, then 33, 42, 51, 60,
    ''' 69, 78 and 87 in nine-column steps. Cancelling the dialog leaves both hldReg and the swatch
    ''' unchanged.
    ''' </summary>
    Private Sub cGridBack_Click(sender As Object, e As EventArgs) Handles cGridBack.Click
        boxNo = 1
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            ' Blanks the whole slot first. The Mid statement replaces only as many characters as
            ' the value has, so red 5 becomes "5  " rather than leaving old digits behind.
            Mid(hldReg, 24, 9) = Space(9)
            Mid(hldReg, 24, 3) = (cRed.ToString)
            Mid(hldReg, 27, 3) = (cGreen.ToString)
            Mid(hldReg, 30, 3) = (cBlue.ToString)

            ' Updates the swatch and its preview box directly from the picked colour, without
            ' re-reading hldReg.
            cGridBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtGrid.BackColor = cGridBack.BackColor
        End If
    End Sub

    Private Sub cGridFore_Click(sender As Object, e As EventArgs) Handles cGridFore.Click
        boxNo = 2
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 33, 9) = Space(9)
            Mid(hldReg, 33, 3) = (cRed.ToString)
            Mid(hldReg, 36, 3) = (cGreen.ToString)
            Mid(hldReg, 39, 3) = (cBlue.ToString)

            cGridFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtGrid.ForeColor = cGridFore.BackColor
        End If
    End Sub

    Private Sub cSelBack_Click(sender As Object, e As EventArgs) Handles cSelBack.Click
        boxNo = 3
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 42, 9) = Space(9)
            Mid(hldReg, 42, 3) = (cRed.ToString)
            Mid(hldReg, 45, 3) = (cGreen.ToString)
            Mid(hldReg, 48, 3) = (cBlue.ToString)

            cSelBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtSelect.BackColor = cSelBack.BackColor
        End If
    End Sub

    Private Sub cSelFore_Click(sender As Object, e As EventArgs) Handles cSelFore.Click
        boxNo = 4
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 51, 9) = Space(9)
            Mid(hldReg, 51, 3) = (cRed.ToString)
            Mid(hldReg, 54, 3) = (cGreen.ToString)
            Mid(hldReg, 57, 3) = (cBlue.ToString)

            cSelFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtSelect.ForeColor = cSelFore.BackColor
        End If
    End Sub

    Private Sub cCharBack_Click(sender As Object, e As EventArgs) Handles cCharBack.Click
        boxNo = 5
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 60, 9) = Space(9)
            Mid(hldReg, 60, 3) = (cRed.ToString)
            Mid(hldReg, 63, 3) = (cGreen.ToString)
            Mid(hldReg, 66, 3) = (cBlue.ToString)

            cCharBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtChar.BackColor = cCharBack.BackColor
        End If
    End Sub

    Private Sub cCharFore_Click(sender As Object, e As EventArgs) Handles cCharFore.Click
        boxNo = 6
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 69, 9) = Space(9)
            Mid(hldReg, 69, 3) = (cRed.ToString)
            Mid(hldReg, 72, 3) = (cGreen.ToString)
            Mid(hldReg, 75, 3) = (cBlue.ToString)

            cCharFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtChar.ForeColor = cCharFore.BackColor
        End If
    End Sub

    Private Sub cHdrBack_Click(sender As Object, e As EventArgs) Handles cHdrBack.Click
        boxNo = 7
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 78, 9) = Space(9)
            Mid(hldReg, 78, 3) = (cRed.ToString)
            Mid(hldReg, 81, 3) = (cGreen.ToString)
            Mid(hldReg, 84, 3) = (cBlue.ToString)

            cHdrBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtHdr.BackColor = cHdrBack.BackColor
        End If
    End Sub

    Private Sub cHdrFore_Click(sender As Object, e As EventArgs) Handles cHdrFore.Click
        boxNo = 8
        If dColor.ShowDialog() = DialogResult.OK Then
            cRed = dColor.Color.R
            cGreen = dColor.Color.G
            cBlue = dColor.Color.B

            Mid(hldReg, 87, 9) = Space(9)
            Mid(hldReg, 87, 3) = (cRed.ToString)
            Mid(hldReg, 90, 3) = (cGreen.ToString)
            Mid(hldReg, 93, 3) = (cBlue.ToString)

            cHdrFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
            txtHdr.ForeColor = cHdrFore.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the settings file with the single line hldReg, using the same attribute toggle as
    ''' loading.
    ''' </summary>
    Private Sub PutRegRecord()
        File.SetAttributes(Targ, FileAttributes.Archive)
        wrkI = FreeFile()
        FileOpen(wrkI, Targ, OpenMode.Output, OpenAccess.Write)
        PrintLine(wrkI, hldReg)
        FileClose(wrkI)
        File.SetAttributes(Targ, FileAttributes.Hidden)
        ' Passes the new line to Form1 so it sees the change without reading the file again.
        Form1.hldReg = hldReg
    End Sub

    ''' <summary>
    ''' Applies a named colour template by overwriting all 72 colour columns at once, then repaints.
    ''' The header entry and any unlisted item leave hldReg untouched.
    ''' </summary>
    Private Sub dd1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dd1.SelectedIndexChanged
        If dd1.SelectedItem.ToString = "Templates:" Then Exit Sub
        Select Case dd1.SelectedItem.ToString
            ' The template strings follow the same 9-column layout. For Default, columns 24 to 32
            ' are "128255128" (grid background), and columns 33 to 41 are three "0  " fields
            ' (black grid text).
            Case "Default Colors"
                '         1234567890123456789012345678901234567890123456789012345678901234567890123456789012345678
                'hldReg 1  1282551280  0  0  12864 0  25525525525525525564 0  64 0  0  255255255255 2550  0  2550
                Mid(hldReg, 24, 72) = "1282551280  0  0  12864 0  25525525525525525564 0  64 0  0  255255255255"
                GoTo ShowTemplate
            Case "Patriotic Colors"
                Mid(hldReg, 24, 72) = "0  0  2552552552550  2550    0  0  02552550  64 0  64 2550  0  255255255"
                GoTo ShowTemplate
        End Select
        ' Reached only for items that match no case, so the repaint below is skipped.
        Exit Sub
ShowTemplate:
        Show8Flds()
    End Sub

    ''' <summary>
    ''' Repaints all eight swatches and previews from hldReg in slot order. Each LoadRGB call must
    ''' be followed immediately by its FromArgb, because the shared component fields are reused by
    ''' the next call.
    ''' </summary>
    Private Sub Show8Flds()
        Call LoadRGB(24)
        cGridBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtGrid.BackColor = cGridBack.BackColor
        Call LoadRGB(33)
        cGridFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtGrid.ForeColor = cGridFore.BackColor
        Call LoadRGB(42)
        cSelBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtSelect.BackColor = cSelBack.BackColor
        Call LoadRGB(51)
        cSelFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtSelect.ForeColor = cSelFore.BackColor
        Call LoadRGB(60)
        cCharBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtChar.BackColor = cCharBack.BackColor
        Call LoadRGB(69)
        cCharFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtChar.ForeColor = cCharFore.BackColor
        Call LoadRGB(78)
        cHdrBack.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtHdr.BackColor = cHdrBack.BackColor
        Call LoadRGB(87)
        cHdrFore.BackColor = System.Drawing.Color.FromArgb(cRed, cGreen, cBlue)
        txtHdr.ForeColor = cHdrFore.BackColor
    End Sub
End Class
