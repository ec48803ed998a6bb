''' <summary>
''' Colours (C), help (F1), the demo period and registration: SetColors, HelpForm, MsgForm, Regis
''' and UserPwd as Form1 opens them. No test makes or uses a valid brand number or a registered
''' record.
''' </summary>
Public Class RegistrationTests
    ''' <summary>Dates the record that the first start wrote: "MM/dd/yy HHmm".</summary>
    Private Shared Sub DateRecord(stamp As String)
        ' Only the first stamp.Length characters are replaced, so a date alone, such as
        ' "01/11/10", keeps the time and the rest of the record as the first start wrote them.
        Dim text = IO.File.ReadAllText(Ui.Record())
        IO.File.WriteAllText(Ui.Record(), stamp & text.Substring(stamp.Length))
    End Sub

    ''' <summary>
    ''' Starts the program once for a fresh demo record, dates that record back and starts again;
    ''' regis answers the registration dialog that an expired demo opens.
    ''' </summary>
    Private Shared Function StartDated(stamp As String, Optional regis As Action(Of List64.Regis) = Nothing) As List64.Form1
        ' The first start writes a new demo record into this test's PUBLIC folder; the window is
        ' disposed so that the next start reads the record again.
        Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf)).Dispose()
        DateRecord(stamp)
        ' An expired demo opens Regis modally during the start, so its answer must be queued
        ' before Show.
        If regis IsNot Nothing Then Ui.Answer(regis)
        ' Reading the default instance after its Dispose yields a new Form1, whose Show runs the
        ' start again against the back-dated record.
        Dim main = List64.My.MyProject.Forms.Form1
        main.Show()
        Return main
    End Function

    <Fact>
    Sub ColoursArePickedKeptInTheRecordAndRepaintTheWindow()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   ' Colours are compared as ARGB integers because Color equality also compares
                   ' names, so a named colour would not equal the same value built from numbers.
                   Dim painted = Function() {main.rtBox.BackColor, main.rtBox.ForeColor, main.Hdr.BackColor, main.Hdr.ForeColor}.Select(Function(c) c.ToArgb()).ToArray()
                   Dim before = painted()
                   Dim shown As Color() = Nothing
                   Ui.Answer(Of List64.SetColors)(
                       Sub(colours)
                           ' The swatches are captured before anything changes, so they can be
                           ' checked against the window's colours as they were.
                           shown = {colours.cGridBack.BackColor, colours.cGridFore.BackColor, colours.cHdrBack.BackColor, colours.cHdrFore.BackColor}
                           ' The preset sets all four colours, and the picker below then overrides
                           ' only the grid background.
                           colours.dd1.SelectedItem = "Patriotic Colors"
                           ' The colour picker is answered as a plain Form: the colour is set on
                           ' the dialog's dColor, and OK is chosen.
                           Ui.Answer(Of Form)(Sub(picker)
                                                  colours.dColor.Color = Color.FromArgb(10, 20, 30)
                                                  picker.DialogResult = DialogResult.OK
                                              End Sub)
                           ' Clicking the grid-background swatch opens the picker answered above.
                           Ui.Raise(colours.cGridBack, "Click", EventArgs.Empty)
                           colours.Button1.PerformClick()
                       End Sub)
                   Ui.Press(main, Keys.C)
                   Assert.Equal(before, shown.Select(Function(c) c.ToArgb()))
                   ' The grid background comes from the picker and the other three colours from
                   ' the preset: white text, and a red header with white text.
                   Dim expected = {Color.FromArgb(10, 20, 30), Color.White, Color.Red, Color.White}.Select(Function(c) c.ToArgb()).ToArray()
                   Assert.Equal(expected, painted())
                   ' From offset 23, the record holds the new grid background's components
                   ' followed by white's three 255s.
                   Assert.Equal("10 20 30 255255255", IO.File.ReadAllText(Ui.Record()).Substring(23, 18))
                   main.Dispose()
                   ' A fresh start reads the colours back from the record, so the window is
                   ' painted the same way without the dialog.
                   main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   Assert.Equal(expected, painted())
               End Sub)
    End Sub

    <Fact>
    Sub HelpListsTheCommandsAndOffersMailAndRegistration()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   Dim rows As String() = Nothing, contact = ""
                   Ui.Answer(Of List64.HelpForm)(
                       Sub(help)
                           ' Each row becomes "command=description", so the first, twelfth and
                           ' last rows can be compared as text.
                           rows = help.dGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & "=" & CStr(r.Cells(1).Value)).ToArray()
                           contact = help.TxtBoa.Text
                           ' The link tries to start an email program, and the failure message is
                           ' asserted below.
                           Ui.Raise(help.LinkLabel1, "LinkClicked", New LinkLabelLinkClickedEventArgs(help.LinkLabel1.Links(0)))
                           ' Queued before ButtReg, which opens Regis modally from inside the help
                           ' form.
                           Ui.Answer(Of List64.Regis)(Sub(regis) regis.Close())
                           help.ButtReg.PerformClick()
                           help.Button1.PerformClick()
                       End Sub)
                   Ui.Press(main, Keys.F1)
                   Assert.Equal(20, rows.Length)
                   Assert.Equal("CLICK LINE=SELECT LINE", rows.First())
                   Assert.Equal("F3 / F9=FIND NEXT / PREVIOUS TEXT", rows(11))
                   Assert.Equal("X=EXIT", rows.Last())
                   Assert.Contains("support@vendor.example", contact)
                   Assert.StartsWith("UNABLE TO START EMAIL PROGRAM.", Ui.Messages.Last())
                   ' The first two dialogs are the start's demo message and open dialog; after
                   ' them come help, the mail failure message and Regis.
                   Assert.Equal({"HelpForm", "MsgForm", "Regis"}, Ui.Dialogs.Skip(2))
               End Sub)
    End Sub

    <Fact>
    Sub ExpiredDemoShowsThePurchaseLinkThenRegisAndKeysOnlyCheckAgain()
        Ui.Run(Sub()
                   ' Dating the record ten days back makes the demo expire at the second start.
                   Dim main = StartDated(Format(Date.Today.AddDays(-10), "MM/dd/yy"), Sub(regis) regis.Close())
                   Assert.StartsWith(vbCrLf & "DEMO PERIOD HAS EXPIRED.", Ui.Messages.Last())
                   Dim opened = Ui.Dialogs.Count
                   Ui.Answer(Of List64.Regis)(Sub(regis) regis.Close())
                   ' After expiry, a key such as F is expected to open the message with the
                   ' purchase link and then Regis.
                   Ui.Press(main, Keys.F)
                   Assert.Equal({"MsgForm", "purchase link", "Regis"}, Ui.Dialogs.Skip(opened))
                   ' The three dialogs just before these are the ones the expired start opened, so
                   ' the key repeats the same sequence.
                   Assert.Equal({"MsgForm", "purchase link", "Regis"}, Ui.Dialogs.Skip(opened - 3).Take(3))
                   ' No file text is loaded while the demo is expired.
                   Assert.Equal("", main.rtBox.Text)
               End Sub)
    End Sub

    <Fact>
    Sub RegisComputesTheRequestNumberAndRefusesABrandThatDoesNotMatch()
        Ui.Run(Sub()
                   Dim request = "", entry = False
                   ' A fixed stamp makes the request number shown a fixed value that can be
                   ' asserted.
                   StartDated("01/11/10 0102", Sub(regis)
                                                   request = regis.TxtReq.Text
                                                   ' ButtPc1 must show the brand box and its button,
                                                   ' which is checked before they are used.
                                                   regis.ButtPc1.PerformClick()
                                                   entry = regis.TxtBrand.Visible AndAlso regis.Button1.Visible
                                                   regis.TxtBrand.Text = "999999"
                                                   regis.Button1.PerformClick()
                                                   regis.Close()
                                               End Sub)
                   Assert.Equal("171698", request)
                   Assert.True(entry)
                   Assert.Equal(vbCrLf & "UNSUCCESSFUL." & vbCrLf & "THE  BRAND#  YOU  ENTERED  IS  NOT  VALID." & vbCrLf & vbCrLf, Ui.Messages.Last())
                   ' The six characters at offset 14 stay blank, so the refused brand is not
                   ' written to the record.
                   Assert.Equal(Space(6), IO.File.ReadAllText(Ui.Record()).Substring(14, 6))
               End Sub)
    End Sub

    ''' <summary>F1, REGISTER, INSTALL PC'S 2-5: answers UserPwd with the given steps.</summary>
    Private Shared Sub InstallAnotherPc(main As List64.Form1, logon As Action(Of List64.UserPwd))
        ' Each answer queues the next dialog's answer just before the click that opens that
        ' dialog, because each one opens modally from inside the one before.
        Ui.Answer(Of List64.HelpForm)(Sub(help)
                                          Ui.Answer(Of List64.Regis)(Sub(regis)
                                                                         Ui.Answer(Of List64.UserPwd)(Sub(pwd)
                                                                                                          logon(pwd)
                                                                                                          pwd.Close()
                                                                                                      End Sub)
                                                                         regis.ButtPc25.PerformClick()
                                                                         regis.Close()
                                                                     End Sub)
                                          help.ButtReg.PerformClick()
                                          help.Close()
                                      End Sub)
        Ui.Press(main, Keys.F1)
    End Sub

    <Fact>
    Sub AnotherPcAsksForANameThenALogonAndReportsAParentOutOfReach()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   Dim logonShown = False
                   InstallAnotherPc(main, Sub(pwd)
                                              ' An empty name is refused with a message before the
                                              ' logon boxes show.
                                              pwd.TxtMachine.Text = ""
                                              pwd.Button1.PerformClick()
                                              pwd.TxtMachine.Text = "pc9"
                                              pwd.Button1.PerformClick()
                                              ' Once a name is given, the dialog is expected to
                                              ' move on to the user and password boxes.
                                              logonShown = pwd.TxtUser.Visible AndAlso pwd.TxtPwd.Visible
                                              pwd.TxtUser.Text = "bob"
                                              pwd.TxtPwd.Text = "secret"
                                              pwd.Button1.PerformClick()
                                          End Sub)
                   ' The empty-name message is second to last; the last one reports that the named
                   ' machine cannot be reached.
                   Assert.Equal(vbCrLf & "NAME OR IP IS REQUIRED." & vbCrLf & vbCrLf, Ui.Messages(Ui.Messages.Count - 2))
                   Assert.True(logonShown)
                   Assert.StartsWith(vbCrLf & "\\pc9 is not seen on the Network." & vbCrLf & "BE CERTAIN THAT:", Ui.Messages.Last())
                   Assert.Contains("3. The User/Password is valid.", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Sub AParentRecordNotYetRegisteredIsRefused()
        Ui.Run(Sub()
                   Dim main = Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   ' Here the share path is a plain file name in the working folder.
                   IO.File.Copy(Ui.Record(), "\\pc9\users\public\list64\lreg")
                   InstallAnotherPc(main, Sub(pwd)
                                              pwd.TxtMachine.Text = "pc9"
                                              pwd.Button1.PerformClick()
                                          End Sub)
                   Assert.Equal(vbCrLf & "pc9 HAS NOT BEEN REGISTERED YET." & vbCrLf & vbCrLf, Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Sub MessagesAreCentredAndGrowToFitALongOne()
        Ui.Run(Sub()
                   Ui.Start(Ui.MakeFile("fruit.txt", "apple" & vbLf))
                   Dim small = Ui.LastMessage
                   ' The label is centred across the form's width.
                   Assert.Equal((small.Width - small.Label1.Width) \ 2, small.Label1.Left)
                   List64.My.MyProject.Forms.Form1.Dispose()
                   ' Back-dating the record expires the demo, so the next start shows the much
                   ' longer expired message.
                   DateRecord("01/11/10")
                   Ui.Answer(Of List64.Regis)(Sub(regis) regis.Close())
                   List64.My.MyProject.Forms.Form1.Show()
                   Dim large = Ui.LastMessage
                   Assert.True(small.Width < large.Width AndAlso small.Height < large.Height)
                   Assert.StartsWith(vbCrLf & "DEMO PERIOD HAS EXPIRED.", large.MsgText)
                   ' The form grows with its label, 150 pixels wider and taller, and the button
                   ' sits 50 pixels below the label's bottom.
                   Assert.Equal(large.Label1.Width + 150, large.Width)
                   Assert.Equal(large.Label1.Height + 150, large.Height)
                   Assert.Equal((large.Width - large.Label1.Width) \ 2, large.Label1.Left)
                   Assert.Equal(large.Label1.Bottom + 50, large.Button1.Top)
               End Sub)
    End Sub
End Class
