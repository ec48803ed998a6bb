' A dialog that lets the user pick a file to view, either by typing a path or by browsing, while
' keeping Form1's CurrentDir, CurrDrv, inpPath and Encod in step with the choice. A typed drive or
' directory changes the working directory and leaves the dialog open, so the user can keep
' navigating. A typed file sets the outputs and closes the dialog. For "\\" paths that cannot be
' reached, SetCredentials asks for a user and password and runs "net use" before the path is
' checked again. logonFailed carries that result back to ButtSubmit_Click.
Imports System.IO
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Public Class OFDialog

    Dim wrk As String
    Dim wrkI As Integer
    Dim Tq As Integer
    Dim Drv As String
    Dim logonFailed As Boolean = False

    ''' <summary>
    ''' Defaults CurrentDir to the first three characters of the startup path, so "C:\Apps\Viewer"
    ''' gives "C:\". The process directory is changed only for paths that do not begin with "\\".
    ''' Screens up to 1400 pixels wide get a bold 10-point Arial font.
    ''' </summary>
    Private Sub OFDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtFile.Text = ""
        ddEncode.SelectedIndex = 0

        If Form1.CurrentDir = "" Then
            Form1.CurrentDir = Mid(Application.StartupPath, 1, 3)
        End If

        CurrDir.Text = Form1.CurrentDir

        If Mid(Form1.CurrentDir, 1, 2) <> "\\" Then
            ChDir(Form1.CurrentDir)
        End If

        wrkI = My.Computer.Screen.Bounds.Width
        If wrkI <= 1400 Then
            TxtFile.Font = New Font("Arial", 10)
            TxtFile.Font = New Font(TxtFile.Font, FontStyle.Bold)
        End If
    End Sub

    Private Sub ButtBrw_Click(sender As Object, e As EventArgs) Handles ButtBrw.Click

        Dim curr As OpenFileDialog = New OpenFileDialog

        ' When CurrentDir has no drive letter, for example "\data", CurrDrv is put in front of it,
        ' so "D:" gives "D:\data".
        wrk = Form1.CurrentDir


        If (Mid(wrk, 2, 1) = ":") Then
            curr.InitialDirectory = Form1.CurrentDir
        Else
            curr.InitialDirectory = Form1.CurrDrv & Form1.CurrentDir
        End If

        ' inpPath ends up holding only the file name, and CurrentDir holds its folder. The dialog
        ' closes whether or not a file was picked.
        If (curr.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Form1.inpPath = curr.FileName
            Form1.CurrentDir = Path.GetDirectoryName(curr.FileName)
            Form1.inpPath = Path.GetFileName(curr.FileName)
            ChDir(Form1.CurrentDir)
        End If

        curr = Nothing

        Me.Close()

    End Sub

    Private Sub ButtSubmit_Click(sender As Object, e As EventArgs) Handles ButtSubmit.Click

        If TxtFile.Text <> "" Then

            Tq = InStr(TxtFile.Text, ".")
            If Tq <> 0 Then
                ' Everything after the first dot is searched for as a whole word of this list, so
                ' "photo.png" is refused.
                If InStr(" jpg png tiff pdf bmp ", " " & LCase(Mid(TxtFile.Text, Tq + 1)) & " ") > 0 Then    ' file cannot be displayed - flat file viewer
                    wrk = vbCrLf & "List64 is a flat-file viewer. " & vbCrLf
                    wrk = wrk & "Image files cannot be displayed." & vbCrLf & vbCrLf
                    Using msg = New MsgForm()
                        msg.MsgText = wrk
                        msg.ShowDialog()
                        msg.Dispose()
                    End Using

                    Exit Sub
                End If
            End If

' Strips trailing backslashes one at a time, so "C:\temp\\" becomes "C:\temp". "C:\" becomes "C:"
' and is then handled as a bare drive below. Input made only of backslashes empties the box and
' ends the submit.
Loop1:
            If Mid(TxtFile.Text, Len(TxtFile.Text), 1) = "\" Then
                TxtFile.Text = Mid(TxtFile.Text, 1, Len(TxtFile.Text) - 1)     ' remove trailing backslash
            Else
                GoTo Loop2
            End If
            If TxtFile.Text = "" Then Exit Sub
            GoTo Loop1
Loop2:

            If Mid(TxtFile.Text, 1, 2) = "\\" Then
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
            End If

            ' A relative name typed while the current folder is a "\\" path is joined onto that
            ' folder.
            If Mid(CurrDir.Text, 1, 2) = "\\" And Mid(TxtFile.Text, 1, 2) <> "\\" And Mid(TxtFile.Text, 2, 1) <> ":" Then
                TxtFile.Text = CurrDir.Text & "\" & TxtFile.Text
            End If

            ' A bare "D:" becomes "D:\", switches to the root of that drive and records it in
            ' CurrDrv. If the drive change fails, the error is shown and the box keeps "D:\".
            If Len(TxtFile.Text) = 2 And Mid(TxtFile.Text, 2, 1) = ":" Then     ' only drive letter and colon
                TxtFile.Text = TxtFile.Text & "\"
                Form1.CurrentDir = "\"
                wrk = Mid(TxtFile.Text, 1, 2)
                Try
                    ChDrive(wrk)
                    ChDir("\")
                    Form1.CurrDrv = wrk
                Catch ex As Exception
                    wrk = "DRIVE Not FOUND"
                    Using msg = New MsgForm()
                        msg.MsgText = wrk
                        msg.ShowDialog()
                        msg.Dispose()
                    End Using

                    Exit Sub
                End Try

                CurrDir.Text = TxtFile.Text
                TxtFile.Text = ""
                TxtFile.Focus()
                Exit Sub
            End If

            ' Dir returns an empty string when no file matches. An empty result is therefore
            ' checked as a possible directory to open, or as a "\\" path that may need
            ' credentials.
            Dim wg As String = Dir(TxtFile.Text)
            If wg = "" Then
                If FileIO.FileSystem.DirectoryExists(TxtFile.Text) Then
                    ' A path starting with "\" or holding a drive letter replaces CurrentDir. A
                    ' relative name is joined onto it, or prefixed with "\" at the root, so "docs"
                    ' gives "\docs".
                    If Mid(TxtFile.Text, 1, 1) = "\" Or Mid(TxtFile.Text, 2, 1) = ":" Then
                        Form1.CurrentDir = TxtFile.Text
                    Else
                        If Form1.CurrentDir <> "\" Then
                            Form1.CurrentDir = IO.Path.Combine(Form1.CurrentDir, TxtFile.Text)
                        Else
                            Form1.CurrentDir = "\" & TxtFile.Text
                        End If
                    End If

                    CurrDir.Text = Form1.CurrentDir
                    If Mid(TxtFile.Text, 1, 2) <> "\\" Then
                        ChDir(Form1.CurrentDir)
                    Else
                        Me.Cursor = Cursors.Default
                    End If
                    TxtFile.Text = ""
                    TxtFile.Focus()
                    Exit Sub
                Else

                    If Mid(TxtFile.Text, 1, 2) = "\\" Then
                        SetCredentials()
                        If logonFailed Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Checked again because a successful net use may have made the "\\" path reachable.
            wg = Dir(TxtFile.Text)
            If wg = "" Then
                If FileIO.FileSystem.DirectoryExists(TxtFile.Text) Then
                    Form1.CurrentDir = TxtFile.Text
                    CurrDir.Text = TxtFile.Text
                    If Mid(TxtFile.Text, 1, 2) <> "\\" Then
                        ChDir(Form1.CurrentDir)
                    Else
                        Me.Cursor = Cursors.Default
                    End If
                    TxtFile.Text = ""
                    TxtFile.Focus()
                    Exit Sub
                End If
                Me.Cursor = Cursors.Default
                Application.DoEvents()
                wrk = "FILE Not FOUND"
                Using msg = New MsgForm()
                    msg.MsgText = wrk
                    msg.ShowDialog()
                    msg.Dispose()
                End Using

            Else


                Me.Cursor = Cursors.Default
                Application.DoEvents()

                ' A file was found. A rooted path without a drive, such as "\logs\a.txt", gets the
                ' drive of CurrentDir added, giving "C:\logs\a.txt".
                Form1.Encod = ddEncode.SelectedItem
                If Mid(TxtFile.Text, 1, 1) = "\" And Mid(TxtFile.Text, 2, 1) <> "\" And Mid(Form1.CurrentDir, 2, 1) = ":" Then
                    TxtFile.Text = Mid(Form1.CurrentDir, 1, 2) & TxtFile.Text
                End If

                If Mid(TxtFile.Text, 2, 1) = ":" Then
                    ChDrive(Mid(TxtFile.Text, 1, 2))
                    ChDir("\")
                    Form1.CurrDrv = Mid(TxtFile.Text, 1, 2)

                End If
                ' Absolute paths give their own folder. Relative ones are first combined with
                ' CurrentDir.
                If Mid(TxtFile.Text, 2, 1) = ":" Or Mid(TxtFile.Text, 1, 2) = "\\" Then
                    Form1.CurrentDir = IO.Path.GetDirectoryName(TxtFile.Text)
                Else
                    Form1.CurrentDir = IO.Path.GetDirectoryName(IO.Path.Combine(Form1.CurrentDir, TxtFile.Text))
                End If
                Form1.inpPath = IO.Path.GetFileName(TxtFile.Text)

                ' If the new folder cannot be entered, the root of the current drive is used
                ' instead. For "\\" paths, inpPath keeps the full path instead of just the file
                ' name.
                If Mid(TxtFile.Text, 1, 2) <> "\\" Then
                    Try
                        ChDir(Form1.CurrentDir)
                    Catch
                        Form1.CurrentDir = "\"
                        ChDir("\")
                    End Try
                Else
                    Form1.inpPath = TxtFile.Text
                End If
                Me.Close()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the machine name between the leading "\\" and the next backslash. For
    ''' "\\pc1\share\f.txt", Tq is 6 and the machine is "pc1". Without that backslash nothing is
    ''' asked and logonFailed stays False.
    ''' </summary>
    Private Sub SetCredentials()

        logonFailed = False
        Me.Cursor = Cursors.Default
        Application.DoEvents()

        Tq = InStr(3, TxtFile.Text, "\")
        If Tq <> 0 Then

            Dim p1 As String = ""
            Dim p2 As String = ""
            Using wct = New UserPwd()
                wct.TargMachine = Mid(TxtFile.Text, 3, Tq - 3)
                wct.TargFolder = TxtFile.Text
                wct.TxtMachine.Text = Mid(TxtFile.Text, 3, Tq - 3)
                wct.Label3.Visible = False
                ' Label3 carries the result back from UserPwd. Any text other than "0" after the
                ' dialog closes counts as a failed logon.
                wct.Label3.Text = "OFDialog" ' indicator from which to return
                wct.Label1.Visible = True
                wct.Label2.Visible = True
                wct.TxtUser.Visible = True
                wct.TxtPwd.Visible = True
                wct.ButtPw.Visible = True
                wct.ShowDialog()
                p1 = wct.TxtUser.Text
                p2 = wct.TxtPwd.Text
                If wct.Label3.Text <> "0" Then
                    logonFailed = True
                End If
                wct.Dispose()
            End Using
            If logonFailed Then
                Me.Cursor = Cursors.Default
                wrk = ""
                wrk = vbCrLf & "Not Found." & vbCrLf & vbCrLf
                wrk = wrk & "BE CERTAIN THAT:" & vbCrLf
                wrk = wrk & "  1. THE PC Name Is correct, And the PC Is on." & vbCrLf
                wrk = wrk & "  2. The User/Password Is valid." & vbCrLf
                wrk = wrk & "  3. The User has permission to view the file." & vbCrLf & vbCrLf
                Using msg = New MsgForm()
                    msg.MsgText = wrk
                    msg.ShowDialog()
                    msg.Dispose()
                End Using


            Else
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()

                ' Removes the file name and its leading backslash to get the share. For
                ' "\\pc1\share\f.txt" (17 characters), 17 - 5 - 1 = 11 leaves "\\pc1\share".
                wrk = Path.GetFileName(TxtFile.Text)
                wrkI = Len(wrk)
                wrk = Mid(TxtFile.Text, 1, Len(TxtFile.Text) - wrkI - 1)

                ExecuteNetUse(wrk, p1, p2, 3000)

                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the text through cmd /C with no window and waits up to timeout milliseconds. Output is
    ''' not captured, and the result is always an empty string.
    ''' </summary>
    Shared Function ExecuteCommand(ByVal Cmd As String, ByVal timeout As Integer) As String

        Dim ProcessInfo As New ProcessStartInfo("cmd.exe", "/C " & Cmd)
        ProcessInfo.CreateNoWindow = True
        ProcessInfo.UseShellExecute = False

        ' execute command
        Dim proc = Process.Start(ProcessInfo)
        proc.WaitForExit(timeout)
        proc.Close()

        Return ""

    End Function

    Private Shared Sub ExecuteNetUse(ByVal share As String, ByVal user As String, ByVal pwd As String, ByVal timeout As Integer)

        ' Each argument is quoted by QuoteArg. "/p:no" stops net use from keeping the connection
        ' for later logons. Close only releases the process handle, so a command still running
        ' after the timeout is not stopped.
        Dim ProcessInfo As New ProcessStartInfo("net.exe", "USE " & QuoteArg(share) & " /user:" & QuoteArg(user) & " " & QuoteArg(pwd) & " /p:no")
        ProcessInfo.CreateNoWindow = True
        ProcessInfo.UseShellExecute = False

        Dim proc = Process.Start(ProcessInfo)
        proc.WaitForExit(timeout)
        proc.Close()

    End Sub

    ''' <summary>
    ''' Escapes the value for the Windows command-line parsing rules. Backslashes before a quote are
    ''' doubled and the quote is escaped, so ab\"c becomes ab\\\"c. Trailing backslashes are doubled
    ''' so they do not escape the closing quote, so dir\ becomes "dir\\".
    ''' </summary>
    Private Shared Function QuoteArg(ByVal s As String) As String
        s = Regex.Replace(s, "(\\*)""", "$1$1\""")
        s = Regex.Replace(s, "(\\+)$", "$1$1")
        Return """" & s & """"
    End Function

    ''' <summary>
    ''' Enter submits the typed path. F1 sets WantHelp for Form1 and closes the dialog.
    ''' </summary>
    Private Sub TxtFile_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtFile.KeyDown
        If e.KeyCode = Keys.Return Then
            Call ButtSubmit_Click(sender, e)
        End If
        If e.KeyCode = Keys.F1 Then
            Form1.WantHelp = True
            Me.Close()
        End If
    End Sub

    Private Sub ddEncode_KeyDown(sender As Object, e As KeyEventArgs) Handles ddEncode.KeyDown
        If e.KeyCode = Keys.Return Then
            Call ButtSubmit_Click(sender, e)
        End If
    End Sub

    Private Sub ddEncode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ddEncode.KeyPress
        ' Blocks every typed character except Enter, so the encoding can only be changed by
        ' choosing from the list.
        If e.KeyChar <> vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub CurrDir_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CurrDir.KeyPress
        ' Discards all typing, so the current-folder box can only be changed by code.
        e.Handled = True
    End Sub
End Class
