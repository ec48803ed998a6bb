Imports System.Reflection
Imports System.Threading

' The tests share the process's PUBLIC variable, PATH and working folder, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, so the program's default instances (Form1 and the rest)
''' are new, with a temporary PUBLIC folder of its own, so the record is a fresh demo record. Modal
''' dialogs that the program opens are answered here: a MsgForm or MessageBox is read into Messages
''' and closed, any other dialog is handed to the next answer the test queued.
''' </summary>
Friend Module Ui
    Friend Messages As New List(Of String)
    Friend Dialogs As New List(Of String)
    Friend PublicDir As String
    Friend LastMessage As List64.MsgForm
    Friend ReadOnly Stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Failures As New List(Of Exception)
    Private ReadOnly Answered As New List(Of Form)
    Private Const Hidden = BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance

    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim startDir = Environment.CurrentDirectory
        PublicDir = IO.Path.Combine(IO.Path.GetTempPath(), "list64-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(PublicDir)
        Environment.SetEnvironmentVariable("PUBLIC", PublicDir)
        Environment.SetEnvironmentVariable("PATH", Stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH").Replace(Stubs & IO.Path.PathSeparator, ""))
        Environment.CurrentDirectory = PublicDir
        Dim t As New Thread(
            Sub()
                Try
                    Using Watch()
                        body()
                    End Using
                Catch ex As Exception
                    failure = ex
                Finally
                    ' A failed answer comes first: what the test saw after it follows from it.
                    If Failures.Count > 0 Then failure = Failures(0)
                    For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("a dialog was left open: " & String.Join(", ", Dialogs))
        Environment.CurrentDirectory = startDir
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>Answers dialogs on this thread until the returned timer is disposed.</summary>
    Function Watch() As IDisposable
        Messages.Clear() : Dialogs.Clear() : Answers.Clear() : Answered.Clear() : Failures.Clear()
        Dim ticker As New Windows.Forms.Timer With {.Interval = 40}
        AddHandler ticker.Tick, AddressOf AnswerDialog
        ticker.Start()
        Return ticker
    End Function

    ''' <summary>Queues the answer to the next dialog that is neither a MsgForm nor a MessageBox.</summary>
    Sub Answer(Of T As Form)(act As Action(Of T))
        Answers.Enqueue(Sub(f) act(DirectCast(f, T)))
    End Sub

    ''' <summary>Answers an InputBox: types the text and presses OK.</summary>
    Sub Reply(box As Form, text As String)
        box.Controls.OfType(Of TextBox)().Single().Text = text
        DirectCast(box.AcceptButton, Button).PerformClick()
    End Sub

    Private Sub AnswerDialog(sender As Object, e As EventArgs)
        Dim dlg = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f))
        If dlg Is Nothing Then Exit Sub
        Answered.Add(dlg)
        Dialogs.Add(dlg.GetType().Name)
        Dim msg = TryCast(dlg, List64.MsgForm)
        If msg IsNot Nothing Then
            Messages.Add(msg.MsgText)
            LastMessage = msg
            If msg.LinkList64.Visible Then Dialogs.Add("purchase link")
            dlg.BeginInvoke(New Action(AddressOf msg.Button1.PerformClick))
        ElseIf dlg.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(dlg.GetType().GetField("msgbox_text", Hidden).GetValue(dlg)))
            dlg.BeginInvoke(New Action(AddressOf dlg.Close))
        ElseIf Answers.Count > 0 Then
            Dim act = Answers.Dequeue()
            dlg.BeginInvoke(New Action(Sub()
                                           Try
                                               act(dlg)
                                           Catch ex As Exception
                                               Failures.Add(ex)
                                               dlg.Close()
                                           End Try
                                       End Sub))
        Else
            dlg.BeginInvoke(New Action(AddressOf dlg.Close))
        End If
    End Sub

    ''' <summary>Pumps the message loop until the condition holds, or fails after ten seconds.</summary>
    Sub WaitFor(cond As Func(Of Boolean), what As String)
        Dim till = Date.Now.AddSeconds(10)
        While Not cond()
            If Date.Now > till Then Throw New TimeoutException("waited for " & what)
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Presses the keys, each with its Shift and Control, in the window of the form as X delivers them
    ''' to the control that has the focus. Focus goes back first to the form's active control, as a
    ''' window manager gives it back when a dialog closes; SendKeys itself aims at the window that a
    ''' window manager made active, and Xvfb runs none. While the keys are pumped, each is first
    ''' offered to the control's PreviewKeyDown and command keys, as the program's own message loop does.
    ''' </summary>
    Sub Press(form As Form, ParamArray strokes As Keys())
        If Not KeySymsAdded Then KeySymsAdded = AddKeySyms()
        Dim addKey = GetType(SendKeys).GetMethod("AddVKey", Hidden, Nothing, {GetType(Integer), GetType(Boolean)}, Nothing)
        For Each k In strokes
            Dim held = {Keys.Shift, Keys.Control}.Where(Function(m) (k And m) = m).Select(Function(m) If(m = Keys.Shift, Keys.ShiftKey, Keys.ControlKey)).ToList()
            held.ForEach(Sub(m) addKey.Invoke(Nothing, {CInt(m), True}))
            addKey.Invoke(Nothing, {CInt(k And Keys.KeyCode), True})
            addKey.Invoke(Nothing, {CInt(k And Keys.KeyCode), False})
            held.ForEach(Sub(m) addKey.Invoke(Nothing, {CInt(m), False}))
        Next
        If form.ActiveControl IsNot Nothing AndAlso Not form.ActiveControl.Focused Then form.ActiveControl.Focus()
        Dim queue = DirectCast(GetType(SendKeys).GetField("keys", Hidden).GetValue(Nothing), Collections.Queue)
        GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("SendInput", Hidden).Invoke(Nothing, {form.Handle, queue})
        queue.Clear()
        Dim filter As New KeyFilter()
        Application.AddMessageFilter(filter)
        For i = 1 To 5
            Application.DoEvents()
        Next
        Application.RemoveMessageFilter(filter)
    End Sub

    Private KeySymsAdded As Boolean

    ''' <summary>Mono finds the X key of a virtual key in a table that lacks these keys; they are added.</summary>
    Private Function AddKeySyms() As Boolean
        Dim keySyms = DirectCast(GetType(Form).Assembly.GetType("System.Windows.Forms.X11Keyboard").GetField("nonchar_vkey_key", Hidden).GetValue(Nothing), Integer())
        keySyms(Keys.PageUp) = &HFF55 : keySyms(Keys.PageDown) = &HFF56 : keySyms(Keys.OemPipe) = &H5C : keySyms(Keys.OemQuestion) = &H2F
        For n = 0 To 11
            keySyms(Keys.F1 + n) = &HFFBE + n
        Next
        Return True
    End Function

    Private Class KeyFilter
        Implements IMessageFilter
        Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Dim target = Control.FromHandle(m.HWnd)
            Return m.Msg >= &H100 AndAlso m.Msg <= &H108 AndAlso target IsNot Nothing AndAlso
                target.PreProcessControlMessage(m) = PreProcessControlState.MessageProcessed
        End Function
    End Class

    ''' <summary>Raises a control's event as the mouse or a key would, through its On... method.</summary>
    Sub Raise(control As Control, name As String, args As EventArgs)
        control.GetType().GetMethod("On" & name, Hidden).Invoke(control, {args})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Starts the program as the test host's command line leaves it, with no file it can open: after
    ''' the demo message the open dialog is answered with the file's full path. Returns the main
    ''' window.
    ''' </summary>
    Function Start(path As String) As List64.Form1
        Answer(Of List64.OFDialog)(Sub(d)
                                      d.TxtFile.Text = path
                                      d.ButtSubmit.PerformClick()
                                  End Sub)
        Dim main = List64.My.MyProject.Forms.Form1
        main.Show()
        WaitFor(Function() main.rtBox.Text <> "", "the file's text")
        Return main
    End Function

    ''' <summary>The registration record of this test's PUBLIC folder.</summary>
    Function Record() As String
        Return IO.Path.Combine(PublicDir, "List64", "lreg")
    End Function

    ''' <summary>Writes a file of the test's own into its PUBLIC folder and returns its full path.</summary>
    Function MakeFile(name As String, text As String) As String
        Dim path = IO.Path.Combine(PublicDir, name)
        IO.File.WriteAllText(path, text)
        Return path
    End Function
End Module
