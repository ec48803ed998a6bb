Public Class MsgForm
    Public MsgText As String
    Private wrkI As Integer
    Private Sub MsgForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' message text is passed in here and displayed automatically
        ' center a message that will fit on one line
        Label1.Text = MsgText
        ' Widens only when the message overflows, then centres over Form1; e.g. Form1 800 wide,
        ' form 600 gives a 100 offset.
        If Label1.Width > Me.Width Then
            Me.Width = Label1.Width + 150
            wrkI = (Form1.Width - Me.Width) \ 2 'center it
            Me.Left = Form1.Left + wrkI
        End If

        ' Grows only when the message reaches the button, moving the button 50 below it.
        If Label1.Top + Label1.Height > Button1.Top Then
            Me.Height = Label1.Height + 150 'make room for button below the message
            Button1.Top = Label1.Top + Label1.Height + 50
            Button1.Left = (Me.Width - Button1.Width) \ 2 'center the button
            wrkI = (Form1.Height - Me.Height) \ 2 'center it
            Me.Top = Form1.Top + wrkI
        End If
        ' The link sits left of the button and stays hidden unless the caller shows it.
        LinkList64.Top = Button1.Top + 5
        LinkList64.Left = Button1.Left - LinkList64.Width - 30
        ' Runs after any resize so the message is centred on the final width.
        Label1.Left = (Me.Width - Label1.Width) \ 2 'center message
        Button1.Focus()
   End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub LinkList64_Click(sender As Object, e As EventArgs) Handles LinkList64.Click
       Process.Start("www.vendor.example/List64.aspx")
    End Sub
End Class
