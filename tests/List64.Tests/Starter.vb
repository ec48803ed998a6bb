''' <summary>
''' The program started as a user starts it, for the tests that need its command line: this
''' process's arguments are handed to List64's own entry point, so Form1 reads the file named first.
''' Each message is written out as it is answered. When the open dialog shows, or when the main
''' window shows a file, the state is written out; a second argument is then typed into the text box
''' as keys before the process ends.
''' </summary>
Module Starter
    <STAThread>
    Sub Main(args As String())
        Dim watching = Ui.Watch()
        Dim ticker As New Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                For Each msg In Ui.Messages
                    Console.WriteLine("MSG " & msg.Trim())
                Next
                Ui.Messages.Clear()
                If Ui.Dialogs.Contains("OFDialog") Then Finish("OFDIALOG", 0)
                Dim main = Application.OpenForms.OfType(Of List64.Form1)().FirstOrDefault()
                If main Is Nothing OrElse main.DateAndSize.Text = "" Then Exit Sub
                ticker.Stop()
                Console.WriteLine("HDR " & main.Hdr.Text.Trim())
                Console.WriteLine("TEXT " & main.rtBox.Text.Replace(vbCr, "").Replace(vbLf, "|"))
                If args.Length > 1 Then Ui.Press(main, CType([Enum].Parse(GetType(Keys), args(1)), Keys))
                Finish("RUNNING", 3)
            End Sub
        ticker.Start()
        GetType(List64.Form1).Assembly.EntryPoint.Invoke(Nothing, {args})
    End Sub

    Private Sub Finish(state As String, code As Integer)
        Console.WriteLine(state)
        Console.Out.Flush()
        Environment.Exit(code)
    End Sub
End Module
