' Modal wait dialog: Load starts a 10 ms timer and, when a procedure was set through setStartProc,
' runs it on a new thread. Each tick advances the bar by 10 until it reaches SetMaximum's value,
' then closes with DialogResult.Yes once the thread has finished. SetMaximum and setStartProc
' therefore have to be called before the form is shown. With the default 1000, at least 100 ticks
' pass before closing.
Namespace GUI.Common
Public Class FCommonProgress


    Public Delegate Sub ProgressStart()

    Private startDelegate As ProgressStart

    Private myThread As System.Threading.Thread

    Private Sub FCommonProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is swallowed so the user cannot close the dialog while work is running.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            e.Handled = True
        End If
    End Sub

    Public Sub SetStatusString(ByVal _text As String)
        Me.lblDescription.Text = _text
    End Sub

    Private Sub FCommonProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ProgressBar1.Maximum = myMaximum
        Me.Timer1.Interval = 10
        Me.Timer1.Start()
        If startDelegate IsNot Nothing Then
            myThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf executeStart))
            myThread.Start()
        End If
    End Sub

    Private myMaximum As Integer = 1000

    Public Sub SetMaximum(ByVal _Maximum As Integer)
        myMaximum = _Maximum
    End Sub

    Private Sub executeStart()
        startDelegate.Invoke()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.ProgressBar1.Value < Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = Math.Min(Me.ProgressBar1.Value + 10, Me.ProgressBar1.Maximum)
        ElseIf Me.myThread Is Nothing OrElse Me.myThread.IsAlive = False Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    Public Sub setStartProc(ByVal _proc As ProgressStart)
        Me.startDelegate = _proc
    End Sub

End Class
End Namespace
