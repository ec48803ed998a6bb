''' <summary>
''' Starts the test assembly as a separate mono process, whose Starter module hands the arguments to
''' the program's own entry point, prints MSG, HDR and TEXT lines, then OFDIALOG or RUNNING, and
''' exits. RunProgram quotes each argument and sets PUBLIC and the working folder to the test's
''' folder, so the child reads that folder's fresh record. It reads all of standard output before
''' waiting at most 60 seconds for the exit, then appends "EXIT" and the exit code. A three-line
''' file gives 3 lines and 16 bytes (6 + 5 + 5). A second argument such as X is pressed as a key,
''' and the missing RUNNING shows that X ended the program first.
''' </summary>
Public Class StartTests
    ''' <summary>Runs the program on the arguments, with this test's PUBLIC folder, and returns what it wrote.</summary>
    Private Function RunProgram(ParamArray args As String()) As String
        Dim info As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "List64.Tests.exe") & """ " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Ui.PublicDir}
        info.EnvironmentVariables("PUBLIC") = Ui.PublicDir
        Using proc = Process.Start(info)
            Dim output = proc.StandardOutput.ReadToEnd()
            Assert.True(proc.WaitForExit(60000), "the program did not end")
            Return output & "EXIT " & proc.ExitCode
        End Using
    End Function

    <Fact>
    Sub StartOnAFileShowsItsNameLinesBytesAndText()
        Ui.Run(Sub()
                   Dim path = Ui.MakeFile("fruit.txt", "apple" & vbLf & "pear" & vbLf & "plum" & vbLf)
                   Dim output = RunProgram(path)
                   Assert.Contains("MSG 10 Demo-days Left", output)
                   Assert.Matches("HDR fruit.txt .*#Lines: 3  Bytes: 16", output)
                   Assert.Contains("TEXT apple|pear|plum|", output)
               End Sub)
    End Sub

    <Fact>
    Sub ImageNameIsRefusedAndAMissingNameLeadsToTheOpenDialog()
        Ui.Run(Sub()
                   Dim output = RunProgram(Ui.MakeFile("photo.jpg", "not text"))
                   Assert.Contains("MSG List64 is a flat-file viewer. " & vbCrLf & "Image files cannot be displayed.", output)
                   Assert.EndsWith("OFDIALOG" & vbLf & "EXIT 0", output)
                   output = RunProgram("absent.txt")
                   Assert.DoesNotContain("Image files", output)
                   Assert.EndsWith("OFDIALOG" & vbLf & "EXIT 0", output)
               End Sub)
    End Sub

    <Fact>
    Sub XEndsTheProgram()
        Ui.Run(Sub()
                   Dim output = RunProgram(Ui.MakeFile("fruit.txt", "apple" & vbLf), "X")
                   Assert.Contains("HDR fruit.txt", output)
                   Assert.DoesNotContain("RUNNING", output)
                   Assert.EndsWith("EXIT 0", output)
               End Sub)
    End Sub
End Class
