Imports System.IO

Public Class Regis
    ''' <summary>
    ''' Holds the record text read at load, then reuses it as scratch space for message and contact
    ''' text.
    ''' </summary>
    Dim wrk As String
    Dim Tq As Integer
    Dim Tr As Integer
    Dim wrkI As Integer
    Dim Targ As String
    ''' <summary>
    ''' Mode flag for EditBrand: 0 means check the typed brand against the request number, 2 means
    ''' generate the brand and show it instead.
    ''' </summary>
    Dim BoaGen As Integer = 0
    ''' <summary>
    ''' Untouched copy of the first line of the record file, kept so EditBrand can rewrite just the
    ''' brand, flag and machine columns and leave the rest.
    ''' </summary>
    Dim hldReg As String

    ''' <summary>
    ''' Reads the record line and fills the form from fixed columns: 1-8 date and 10-13 time for the
    ''' request number, 15-20 brand, 101-120 machine name. Any read error is swallowed, leaving wrk
    ''' empty.
    ''' </summary>
    Private Sub Regis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Targ = IO.Path.Combine(Environ("PUBLIC"), "List64", "lreg")
        ' The file is switched to Archive before it is opened and set back to Hidden afterwards;
        ' EditBrand does the same around its write.
        File.SetAttributes(Targ, FileAttributes.Archive)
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

        TxtReq.Text = GetReqNo(Mid(wrk, 1, 8), Mid(wrk, 10, 4))
        TxtBrand.Text = Mid(wrk, 15, 6)
        ' A non-blank stored brand means the machine is already branded, so the brand is locked
        ' and the first-step button is skipped.
        If TxtBrand.Text <> "      " Then
            TxtBrand.ReadOnly = True
            ButtPc1.Visible = False
            Label1.Visible = True
            Label2.Visible = True
            TxtReq.Visible = True
            TxtBrand.Visible = True
            Button1.Visible = True
            Label3.Visible = True
            TxtMachine.Visible = True
        End If
        If Mid(wrk, 101, 20) <> Space(20) Then TxtMachine.Text = Mid(wrk, 101, 20)
        ' Machine mode: Button1 is hidden and ButtPc25 drives the UserPwd path in Button1_Click.
        If TxtMachine.Visible Then
            ButtPc25.Visible = True
            ButtUp.Visible = True
            Button1.Visible = False
        End If
        ' A numeric brand hides ButtPc25 and right-aligns ButtUp with the brand box.
        If IsNumeric(TxtBrand.Text) Then
            ButtPc25.Visible = False
            ButtUp.Left = TxtBrand.Left + TxtBrand.Width - ButtUp.Width
        End If
        If wrkI <= 1400 Then
            TxtReq.Font = New System.Drawing.Font("Arial", 10)
            TxtReq.Font = New System.Drawing.Font(TxtReq.Font, FontStyle.Bold)
            TxtBrand.Font = New System.Drawing.Font("Arial", 10)
            TxtBrand.Font = New System.Drawing.Font(TxtBrand.Font, FontStyle.Bold)
            TxtMachine.Font = New System.Drawing.Font("Arial", 10)
            TxtMachine.Font = New System.Drawing.Font(TxtMachine.Font, FontStyle.Bold)
        End If
        wrk = "SAMPLE SOFTWARE CO" & vbCrLf
        wrk = wrk & "100 MAIN ST" & vbCrLf
        wrk = wrk & "ANYTOWN, ST 00000" & vbCrLf
        wrk = wrk & "support@vendor.example" & vbCrLf
        wrk = wrk & "www.vendor.example"
        TxtBoa.Text = wrk
        TxtBoa.SelectionStart = 1
        TxtBoa.SelectionLength = 0
        TxtBoa.Focus()
        ButtPc1.Focus()
    End Sub

    Private Sub Regis_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        TxtBrand.Focus()
        TxtBrand.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' A click after success closes the form because LabReg is already visible. Otherwise, with the
    ''' machine box hidden it validates the typed brand. With the box shown it runs the
    ''' user/password dialog instead.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If LabReg.Visible Then GoTo maxit
        If Not TxtMachine.Visible Then
            Try
                TxtBrand.Text = Trim(TxtBrand.Text)
            Catch ex As Exception
            End Try
            Dim ReqRet As Boolean = False
            ReqRet = EditBrand()
            If Not ReqRet Then
                wrk = vbCrLf
                wrk = wrk & "UNSUCCESSFUL." & vbCrLf
                wrk = wrk & "THE  BRAND#  YOU  ENTERED  IS  NOT  VALID."
                wrk = wrk & vbCrLf
                wrk = wrk & vbCrLf
                Using Mfm As New MsgForm
                    Mfm.MsgText = wrk
                    Mfm.ShowDialog()
                    Mfm.Dispose()
                End Using
                Exit Sub
            Else
                Form1.doReg = False
                Form1.isEval = False
                Exit Sub
            End If
        Else
            Dim USERNAME As String
            Dim USERPWD As String
            Dim USERMACH As String
            Using PwdForm As New UserPwd
                ' Cleared before the dialog so only a True set while it is open lets the branch
                ' continue.
                Form1.RegResult = False
                PwdForm.ShowDialog()
                USERNAME = PwdForm.TxtUser.Text
                USERPWD = PwdForm.TxtPwd.Text
                USERMACH = PwdForm.TxtMachine.Text
                TxtMachine.Text = USERMACH
                PwdForm.Dispose()
            End Using
            If Form1.RegResult = False Then Exit Sub
            Form1.refrColors = True
            LabReg.Text = vbCrLf & "BRANDED  SUCCESSFULLY" & vbCrLf & vbCrLf
            LabReg.Left = ButtPc1.Left
            LabReg.Width = ButtPc1.Width
            ButtPc1.Visible = False
            ButtUp.Visible = True
            LabReg.Visible = True
            ButtPc25.Visible = False
            Exit Sub
        End If
maxit:
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds days since 1/1/2010, 7 times the hours and 16 times the minutes of the HHMM time to the
    ''' base. Example: date 1/11/2010, time "0930" gives 171649 + 10 + 63 + 480 = 172202.
    ''' </summary>
    Private Function GetReqNo(DwnLdDt As String, DwnLdTm As String) As Long
        Dim ReqNo As Long = 171649
        ReqNo = ReqNo + DateDiff("d", #1/1/2010#, DwnLdDt) + (7 * CInt(Mid(DwnLdTm, 1, 2))) + (16 * CInt(Mid(DwnLdTm, 3, 2)))
        Return ReqNo
    End Function
    Private Function EditBrand() As Boolean
        ' A fixed keyword in the brand box switches to generate mode, clears the box and asks for
        ' the request number.
        If LCase$(Trim(TxtBrand.Text)) = "ma716" Then
            BoaGen = 2
            TxtBrand.Text = ""
            TxtReq.ReadOnly = False
            Me.TopMost = False
            TxtReq.Text = InputBox("Enter Brand Req#")
        End If
        Dim Brnd As String
        Dim Req As Long
        Dim IBrnd As Integer
        Dim BrndRes As String = " "
        Try
            ' Implicit conversion; non-numeric text throws and the function returns False.
            Req = TxtReq.Text
        Catch ex As Exception
            GoTo retf
        End Try

        If TxtBrand.Text = "" And BoaGen = 0 Then GoTo retf
        ' Example: request 172202 gives 27798, padded to "27798 " so a check digit can fill column
        ' 6.
        IBrnd = 200000 - Req
        Brnd = Trim(IBrnd.ToString) & " "
        IBrnd = 0
        ' The first five digits are weighted 1,2,1,2,1. For 27798: 2+14+7+18+8 = 49.
        For I As Integer = 1 To 5
            If I = 2 Or I = 4 Then
                IBrnd = IBrnd + 2 * CInt(Mid(Brnd, I, 1))
            Else
                IBrnd = IBrnd + 1 * CInt(Mid(Brnd, I, 1))
            End If
        Next
200:
        ' Subtracts 10 until under 10, then takes 10 minus the remainder. 49 becomes 9, then 1, so
        ' the brand is "277981". A sum that is a multiple of 10 gives 10, which becomes 0.
        If IBrnd < 10 Then
            IBrnd = 10 - IBrnd
        Else
            IBrnd = IBrnd - 10
            GoTo 200
        End If
        If IBrnd = 10 Then IBrnd = 0
        Mid(Brnd, 6, 1) = Trim(Str(IBrnd))
        If BoaGen = 2 Then
            TxtBrand.Text = Brnd
            Try
                Clipboard.SetText(TxtBrand.Text)
            Catch

            End Try
        Else
            ' Validate mode only: a mismatch returns False and nothing is written.
            If Brnd <> Trim(TxtBrand.Text) Then Return False
            BrndRes = "Y"
            Form1.isPro = True
            File.SetAttributes(Targ, FileAttributes.Archive)
            wrkI = FreeFile()
            FileOpen(wrkI, Targ, OpenMode.Output, OpenAccess.Write)
            ' Mid assignments overwrite fixed columns in place: brand at 15, the "Y" flag at 22,
            ' this machine's name at 101.
            Mid(hldReg, 15, 6) = TxtBrand.Text
            Mid(hldReg, 22, 1) = BrndRes
            Mid(hldReg, 101, 20) = Environment.MachineName
            PrintLine(wrkI, hldReg)
            FileClose(wrkI)
            Form1.hldReg = hldReg
            File.SetAttributes(Targ, FileAttributes.Hidden)
        End If
        LabReg.Text = vbCrLf & "BRANDED  SUCCESSFULLY" & vbCrLf
        LabReg.Text = LabReg.Text & "MAKE A NOTE OF THE MACHINE NAME:  " & Environment.MachineName & vbCrLf
        LabReg.Text = LabReg.Text & "FOR USE IN INSTALLING OTHER PC'S ON THE NETWORK." & vbCrLf & vbCrLf
        LabReg.Visible = True
        Return True
retf:
        Return False
    End Function

    ''' <summary>
    ''' While ButtPc25 is showing, keystrokes in the brand box are swallowed. Otherwise Enter acts
    ''' as a Button1 click.
    ''' </summary>
    Private Sub TxtBrand_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtBrand.KeyDown
        If ButtPc25.Visible Then
            e.Handled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then Button1_Click(sender, e)
    End Sub

    Private Sub ButtUp_Click(sender As Object, e As EventArgs) Handles ButtUp.Click
        Me.Close()
    End Sub

    Private Sub ButtPc1_Click(sender As Object, e As EventArgs) Handles ButtPc1.Click
        ButtPc1.Visible = False
        ButtPc25.Visible = False
        Label1.Visible = True
        Label2.Visible = True
        TxtReq.Visible = True
        TxtBrand.Visible = True
        Button1.Visible = True
        TxtBrand.Focus()
        TxtBrand.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Reveals the machine box first, so Button1_Click takes the user/password branch.
    ''' </summary>
    Private Sub ButtPc25_Click(sender As Object, e As EventArgs) Handles ButtPc25.Click
        Label3.Visible = True
        TxtMachine.Visible = True
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Blocks all typing; the box is only filled from the record or the UserPwd dialog.
    ''' </summary>
    Private Sub TxtMachine_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMachine.KeyPress
        e.Handled = True
    End Sub
End Class
