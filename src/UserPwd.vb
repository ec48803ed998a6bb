''' <summary>
''' Claims a slot for this PC in a fixed-width registration record held in a hidden file on another
''' PC's shared Public\List64 folder, then writes the record back there and writes a marked copy to
''' the local Public\List64 folder. The click handler has two modes, chosen by Label3's text. In the
''' normal mode, a failed first read of the remote file shows the user and password fields and sets
''' needLogon, so the next click maps the share with net.exe before reading again. When Label3 reads
''' "OFDialog", the handler only maps the share at the root of TargFolder and leaves the outcome in
''' Label3. On close, a finished registration is passed to Form1 through RegResult.
''' </summary>
Public Class UserPwd
    Public TargMachine As String
    Public TargFolder As String
    Private Sub UserPwd_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Screens 1400 pixels wide or less get 10-point bold Arial in the three text boxes, and
        ' wider screens keep the designer fonts; wrkI is only scratch space here.
        wrkI = My.Computer.Screen.Bounds.Width
        If wrkI <= 1400 Then
            TxtMachine.Font = New Font("Arial", 10)
            ' The second assignment derives a bold variant from the Arial font set on the line
            ' before.
            TxtMachine.Font = New Font(TxtMachine.Font, FontStyle.Bold)

            TxtUser.Font = New Font("Arial", 10)
            TxtUser.Font = New Font(TxtUser.Font, FontStyle.Bold)

            TxtPwd.Font = New Font("Arial", 10)
            TxtPwd.Font = New Font(TxtPwd.Font, FontStyle.Bold)
        End If
    End Sub
    Private Sub UserPwd_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtMachine.Focus()
        TxtMachine.SelectionLength = 0
        ' When the machine box already holds text, focus skips ahead to the user name.
        If TxtMachine.Text <> "" Then
            TxtUser.Focus()
            TxtUser.SelectionLength = 0
        End If
    End Sub

    Private wrk As String
    Private Tq As Integer
    Private Tr As Integer
    Private wrkI As Integer
    Private Targ As String
    Private BoaGen As Integer = 0
    ''' <summary>
    ''' Holds the first line of the registration file; positions 101 to 200 form five 20-character
    ''' machine slots starting at 101, 121, 141, 161 and 181.
    ''' </summary>
    Private hldReg As String
    ''' <summary>
    ''' Becomes True after the first failed read and never goes back to False, so every later click
    ''' takes the logon branch.
    ''' </summary>
    Private needLogon As Boolean = False
    ''' <summary>
    ''' Set only after both copies of the record have been written; FormClosing reads it.
    ''' </summary>
    Private regOk As Boolean = False
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim LREGFILE As String
        Dim BuildResult As String
        Dim ShareFolder As String
        Dim ppPwd As String
        Dim pUser As String
        Dim Max As String
        ' Any Label3 text other than "OFDialog" selects the registration mode.
        If Label3.Text <> "OFDialog" Then
            '-----first, we're getting the "LREG" file FROM THE TARGET MACHINE,
            '-----which will determine whether or not this machine is to be branded
            If needLogon = False Then
                If TxtMachine.Text = "" Then
                    wrk = vbCrLf & "NAME OR IP IS REQUIRED." & vbCrLf & vbCrLf
                    Using msgnow As New MsgForm
                        msgnow.MsgText = wrk
                        msgnow.ShowDialog()
                        msgnow.Dispose()
                    End Using
                    Exit Sub
                End If
                LREGFILE = "\\" & Trim(TxtMachine.Text) & "\users\public\list64\lreg"
                wrk = ""

                '----(Turn on wait cursor to say we're working)
                Cursor = Cursors.WaitCursor
                Application.DoEvents()

                Try 'make sure we can READ this file
                    ' Setting Archive replaces the Hidden attribute and throws when the path can't
                    ' be reached or access is denied, so this line doubles as the reachability
                    ' probe; the Dir result is not used afterwards.
                    IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Archive)
                    wrk = Dir(LREGFILE, vbNormal)
                Catch ex As Exception
                    'need logon information
                    needLogon = True
                    ' Shows the logon fields and returns, so the user fills them in and clicks
                    ' again.
                    Label1.Visible = True
                    Label2.Visible = True
                    TxtUser.Visible = True
                    TxtPwd.Visible = True
                    ButtPw.Visible = True
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                '----(Restore cursor)
                Cursor = Cursors.Default
                Application.DoEvents()
            Else
                Max = Chr(34)
                Dim crcout As String
                Dim xpwd As String
                Dim wuser As String
                If TxtMachine.Text = "" Or TxtUser.Text = "" Then
                    wrk = vbCrLf & "NAME OR IP IS REQUIRED." & vbCrLf
                    wrk = wrk & "USERNAME IS REQUIRED." & vbCrLf & vbCrLf
                    Using msgnow As New MsgForm
                        msgnow.MsgText = wrk
                        msgnow.ShowDialog()
                        msgnow.Dispose()
                    End Using
                    Exit Sub
                End If
                LREGFILE = "\\" & Trim(TxtMachine.Text) & "\users\public\list64\lreg"
                ShareFolder = "\\" & Trim(TxtMachine.Text) & "\users\public\list64"
                wuser = TxtUser.Text
                ' A user name containing a space is wrapped in double quotes, which Max holds, so
                ' net.exe takes it as one argument.
                If InStr(wuser, " ") > 0 Then
                    wuser = Max & wuser & Max
                End If
                xpwd = TxtPwd.Text
                '----(Turn on wait cursor to say we're working)
                Cursor = Cursors.WaitCursor
                Application.DoEvents()
                ' "net use *" maps the share to the next free drive letter, and /p:no keeps the
                ' mapping from persisting. The exit code is shown in Label3, but success is judged
                ' by the file probe below.
                crcout = RunNetCommand("USE * " & ShareFolder & " " & xpwd & " /user:" & wuser & " /p:no", 3000)
                Label3.Text = crcout

                '----(Turn on wait cursor to say we're working)
                Cursor = Cursors.WaitCursor
                Application.DoEvents()

                wrk = ""
                Try  'make sure we can READ this file
                    IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Archive)
                    wrk = Dir(LREGFILE, vbNormal)
                Catch
                    ' Any failure after logging on goes to the not-found message, which also lists
                    ' the user/password check.
                    GoTo NoPCfound
                End Try
                '----(Restore cursor)
                Cursor = Cursors.Default
                Application.DoEvents()
                ' Jumps past the error block so the logon branch joins the normal path at
                ' AfterLogon.
                GoTo AfterLogon

NoPCfound:
                wrk = vbCrLf & "\\" & Trim(TxtMachine.Text) & " is not seen on the Network." & vbCrLf
                wrk = wrk & "BE CERTAIN THAT:" & vbCrLf
                wrk = wrk & "  1. THE PC IS ON." & vbCrLf
                wrk = wrk & "  2. THE \Users\Public\List64 Folder is shared, and has 'Full Control'" & vbCrLf
                wrk = wrk & "       permissions for 'Everyone'" & vbCrLf
                If needLogon Then
                    wrk = wrk & "  3. The User/Password is valid." & vbCrLf
                End If
                wrk = wrk & vbCrLf & vbCrLf
                Using msgnow As New MsgForm
                    msgnow.MsgText = wrk
                    msgnow.ShowDialog()
                    msgnow.Dispose()
                End Using
                Cursor = Cursors.Default
                Exit Sub
            End If
' Both branches arrive here with LREGFILE pointing at the remote file, which is already known to
' be reachable.
AfterLogon:

            IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Archive)
            wrk = ""
            Try
                wrkI = FreeFile()
                FileOpen(wrkI, LREGFILE, OpenMode.Input, OpenAccess.Read)
                ' Only the first line is read; the whole record lives on it.
                wrk = LineInput(wrkI)
                hldReg = wrk
                FileClose(wrkI)
            Catch
                ' Re-hides the remote file before reporting the failure, so it isn't left visible.
                IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Hidden)
                wrk = vbCrLf & "CAN'T READ THE REGISTRATION DATA FROM THE PARENT PC."
                wrk = wrk & vbCrLf & vbCrLf
                Using msgnow As New MsgForm
                    msgnow.MsgText = wrk
                    msgnow.ShowDialog()
                    msgnow.Dispose()
                End Using
                Exit Sub
            End Try
            ' Slot 1 (positions 101 to 110) holds the parent PC's own registration; if it is ten
            ' spaces, that PC has not been registered.
            BuildResult = Mid(hldReg, 101, 10)
            If BuildResult = "          " Then
                wrk = vbCrLf & Trim(TxtMachine.Text) & " HAS NOT BEEN REGISTERED YET."
                wrk = wrk & vbCrLf & vbCrLf
                Using msgnow As New MsgForm
                    msgnow.MsgText = wrk
                    msgnow.ShowDialog()
                    msgnow.Dispose()
                End Using
                Exit Sub
            End If

            ' Picks the first slot from 2 to 5 whose first 10 characters are blank. For example,
            ' with slots 1 and 2 used, Mid(hldReg,121,10) is not blank but Mid(hldReg,141,10) is,
            ' so Tq = 141.
            Tq = 0
            If Mid(hldReg, 121, 10) = "          " Then
                Tq = 121
            ElseIf Mid(hldReg, 141, 10) = "          " Then
                Tq = 141
            ElseIf Mid(hldReg, 161, 10) = "          " Then
                Tq = 161
            ElseIf Mid(hldReg, 181, 10) = "          " Then
                Tq = 181
            End If
            ' Tq stays 0 only when slots 2 to 5 are all taken, so all five slots are listed for
            ' the user.
            If Tq = 0 Then
                IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Hidden)
                wrk = vbCrLf & "THESE 5 PC'S ARE ALREADY REGISTERED:" & vbCrLf
                wrk = wrk & Trim(Mid(hldReg, 101, 20)) & vbCrLf
                wrk = wrk & Trim(Mid(hldReg, 121, 20)) & vbCrLf
                wrk = wrk & Trim(Mid(hldReg, 141, 20)) & vbCrLf
                wrk = wrk & Trim(Mid(hldReg, 161, 20)) & vbCrLf
                wrk = wrk & Trim(Mid(hldReg, 181, 20)) & vbCrLf & vbCrLf
                Using msgnow As New MsgForm
                    msgnow.MsgText = wrk
                    msgnow.ShowDialog()
                    msgnow.Dispose()
                End Using
                Exit Sub
            End If

            ' The Mid statement overwrites in place and never changes the string's length; a name
            ' shorter than 20 characters leaves the rest of the slot unchanged.
            Mid(hldReg, Tq, 20) = Environment.MachineName
            wrkI = FreeFile()
            ' Output mode truncates the file, and the whole record is written back as one line.
            FileOpen(wrkI, LREGFILE, OpenMode.Output, OpenAccess.Write)
            PrintLine(wrkI, hldReg)
            FileClose(wrkI)

            ' Form1 receives the record as written to the remote PC, before the local marking
            ' below.
            Form1.hldReg = hldReg
            IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Hidden)

            ' Only in the local copy, each slot from 2 to 5 that is still blank gets a filler, so
            ' that slot no longer passes the ten-space check.
            If Mid(hldReg, 141, 10) = "          " Then
                Mid(hldReg, 141, 10) = "XXXXX     "
            End If
            If Mid(hldReg, 161, 10) = "          " Then
                Mid(hldReg, 161, 10) = "XXXXX     "
            End If
            If Mid(hldReg, 181, 10) = "          " Then
                Mid(hldReg, 181, 10) = "XXXXX     "
            End If
            ' Environ("PUBLIC") gives the public profile folder of this PC.
            LREGFILE = IO.Path.Combine(Environ("PUBLIC"), "List64", "lreg")

            ' Hidden is cleared before writing and set again afterwards, as with the remote file.
            IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Archive)
            wrkI = FreeFile()
            FileOpen(wrkI, LREGFILE, OpenMode.Output, OpenAccess.Write)
            PrintLine(wrkI, hldReg)
            FileClose(wrkI)
            IO.File.SetAttributes(LREGFILE, IO.FileAttributes.Hidden)

            ' Both flags are set only on this success path; regOk reaches Form1 when the form
            ' closes.
            Form1.refrColors = True
            regOk = True
            MsgBox("Branded successfully.")
        Else

            '-----Reading or writing over a network
            If Mid(TargFolder, 1, 2) <> "\\" Then
                BuildResult = -2
            Else
                ' Finds the share root. For "\\pc\share\sub", the first "\" after position 3 is at
                ' 5 and the next is at 11, so ShareFolder = "\\pc\share". For "\\pc\share" the
                ' second search gives 0 and the whole path is used. For "\\pc" the first search
                ' gives 0, so the result is "-1".
                Tq = InStr(3, TargFolder, "\")
                If Tq = 0 Then
                    BuildResult = "-1"
                Else
                    Tq = InStr(Tq + 1, TargFolder, "\")
                    If Tq = 0 Then
                        ShareFolder = TargFolder
                    Else
                        ShareFolder = Mid(TargFolder, 1, Tq - 1)
                    End If
                    If TxtMachine.Text = "" Or TxtUser.Text = "" Then
                        wrk = vbCrLf & "NAME OR IP IS REQUIRED." & vbCrLf
                        wrk = wrk & "USERNAME IS REQUIRED." & vbCrLf & vbCrLf
                        Using msgnow As New MsgForm
                            msgnow.MsgText = wrk
                            msgnow.ShowDialog()
                            msgnow.Dispose()
                        End Using
                        Exit Sub
                    End If
                    pUser = TxtUser.Text
                    '-----put in double-quotes if any spaces in the Username!
                    If InStr(pUser, " ") > 0 Then
                        Max = Chr(34)
                        pUser = Max & pUser & Max
                    End If

                    ppPwd = TxtPwd.Text

                    '----(Turn on wait cursor to say we're working)
                    Cursor = Cursors.WaitCursor
                    Application.DoEvents()

                    BuildResult = RunNetCommand("USE * " & ShareFolder & " " & ppPwd & " /user:" & pUser & " /p:no", 3000)

                End If
            End If

            ' Label3 ends up holding -2, "-1", net.exe's exit code, or "" if net.exe is still
            ' running after the timeout.
            Label3.Text = BuildResult
            '----(Restore the cursor)
            Cursor = Cursors.Default
            Application.DoEvents()
        End If

        ' Reached after a registration or after any result in the network mode; every message box
        ' path above exits early and keeps the form open.
        Me.Close()

        'final end
        Exit Sub
    End Sub
    ''' <summary>
    ''' Runs the text through cmd.exe /C without a window, waits up to timeout milliseconds, and
    ''' returns the exit code as a string.
    ''' </summary>
    Public Shared Function ExecuteCommand(Cmd As String, timeout As Integer) As String
        Dim result As String = ""

        Dim procStartInfo As New ProcessStartInfo("cmd.exe", "/C " & Cmd)
        procStartInfo.UseShellExecute = False
        procStartInfo.CreateNoWindow = True
        Dim aProcess = Process.Start(procStartInfo)
        aProcess.WaitForExit(timeout)
        result = aProcess.ExitCode
        aProcess.Close()

        Return result
    End Function
    '-----runs NET.EXE directly, so no shell interprets the typed values
    Private Shared Function RunNetCommand(NetArgs As String, timeout As Integer) As String
        Dim result As String = ""

        ' The caller's 3000 ms timeout bounds how long the UI waits while the wait cursor is
        ' showing.
        Dim procStartInfo As New ProcessStartInfo("net.exe", NetArgs)
        procStartInfo.UseShellExecute = False
        procStartInfo.CreateNoWindow = True
        Dim aProcess = Process.Start(procStartInfo)
        aProcess.WaitForExit(timeout)
        ' The exit code comes back as text, and "0" means net.exe succeeded. A net.exe still
        ' running after the timeout has none, and its "" counts as a failure.
        If aProcess.HasExited Then result = aProcess.ExitCode
        aProcess.Close()

        Return result
    End Function
    Private Sub TxtMachine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtMachine.KeyDown
        ' With the logon fields showing, Enter moves to the user name; otherwise it submits.
        If e.KeyCode = Keys.Enter Then
            If TxtUser.Visible Then
                TxtUser.Focus()
            Else
                Button1_Click(sender, e)
            End If
        End If
    End Sub
    Private Sub TxtUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtUser.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtPwd.Focus()
        End If
    End Sub
    Private Sub TxtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box submits, as Button1 does.
            Button1_Click(sender, e)
        End If
    End Sub

    Private Sub UserPwd_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The result is passed on only when registration finished; a cancelled or failed dialog
        ' leaves RegResult unchanged.
        If regOk Then
            Form1.RegResult = True
        End If
    End Sub
    Private Sub ButtPw_Click(sender As Object, e As EventArgs) Handles ButtPw.Click
        ' Switches between masking with "#" and showing plain text, and relabels the button to
        ' match.
        If TxtPwd.PasswordChar = "#" Then
            TxtPwd.PasswordChar = ""
            ButtPw.Text = "Hide Pwd"
        Else
            TxtPwd.PasswordChar = "#"
            ButtPw.Text = "Show Pwd"
        End If
    End Sub
End Class
