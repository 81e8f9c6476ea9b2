' Runs a communication sequence on a background thread while showing modal progress, and closes
' itself when the sequence ends. OnShown hands the form to the sequence as Parent and starts the
' worker. The sequence's progress, device and pause events arrive on that worker and are
' marshalled to the UI thread through UpdateUi. ComExecutable must be set before showing, or the
' form closes at once, and EnableCancel must be set True because the cancel button starts
' disabled.
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.Gui

    ''' <summary>
    ''' 通信中のモーダル進捗画面: 表示されると ComExecutable.Execute を別スレッドで実行し、
    ''' 終了すると閉じる。シーケンスのダイアログはこの画面(Parent)の Invoke で表示される。
    ''' </summary>
    Public Class FCommonProgress
        Inherits Form

        Private WithEvents m_ComExecutable As IComExecutable
        ''' <summary>
        ''' Created in OnShown; btnCancel_Click aborts it if it is still alive.
        ''' </summary>
        Private m_Worker As Thread
        Private ReadOnly prgProgress As New ProgressBar
        Private ReadOnly lblDescription As New Label
        Private ReadOnly lblStatus As New Label
        Private WithEvents btnCancel As New Button

        Public Sub New()
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            ' The user has no close box, so the form closes when Run finishes or when no sequence
            ' was set.
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ShowInTaskbar = False
            Me.ClientSize = New Drawing.Size(360, 124)
            lblDescription.Name = "lblDescription"
            lblDescription.SetBounds(12, 9, 336, 20)
            prgProgress.SetBounds(12, 34, 336, 20)
            lblStatus.Name = "lblStatus_No"
            lblStatus.SetBounds(12, 62, 336, 20)
            btnCancel.Name = "btnCancel"
            btnCancel.SetBounds(273, 90, 75, 23)
            btnCancel.Enabled = False
            Me.Controls.AddRange(New Control() {lblDescription, prgProgress, lblStatus, btnCancel})
            CResourceUtility.SetResource(Me)
        End Sub

        ''' <summary>実行するシーケンス</summary>
        Public Property ComExecutable() As IComExecutable
            Get
                Return m_ComExecutable
            End Get
            Set(ByVal value As IComExecutable)
                m_ComExecutable = value
            End Set
        End Property

        ''' <summary>キャンセルボタンを有効にするか</summary>
        Public Property EnableCancel() As Boolean
            Get
                Return btnCancel.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnCancel.Enabled = value
            End Set
        End Property

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            If m_ComExecutable Is Nothing Then
                Me.Close()
                Return
            End If
            m_ComExecutable.Parent = Me
            m_Worker = New Thread(AddressOf Run)
            ' Background, so a sequence that is still running does not keep the process alive.
            m_Worker.IsBackground = True
            m_Worker.Start()
        End Sub

        Private Sub Run()
            Try
                m_ComExecutable.Execute()
            Catch ex As ThreadAbortException
                ' ResetAbort stops the abort from being rethrown at the end of this catch, so a
                ' cancelled run ends normally. Any other exception is dropped, and either way the
                ' Finally block closes the form.
                Thread.ResetAbort()
            Catch ex As Exception
            Finally
                Try
                    ' Close is posted to the UI thread because this code runs on the worker. If
                    ' the handle is already gone, BeginInvoke throws InvalidOperationException,
                    ' which is ignored here.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Catch ex As InvalidOperationException
                End Try
            End Try
        End Sub

        ''' <summary>キャンセル: 実行スレッドを中断する(シーケンスは ThreadAbortException でログアウトする)</summary>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' Disabled first so that repeated clicks do not repeat the abort.
            btnCancel.Enabled = False
            If m_Worker IsNot Nothing AndAlso m_Worker.IsAlive Then
                m_Worker.Abort()
            End If
        End Sub

        Private Sub m_ComExecutable_NextProgress(ByVal percentage As Double) Handles m_ComExecutable.NextProgress
            ' Clamped to 0 to 100 before CInt, which rounds: 150 gives 100, -5 gives 0, and 42.6
            ' gives 43.
            UpdateUi(Sub() prgProgress.Value = CInt(Math.Max(0, Math.Min(100, percentage))))
        End Sub

        Private Sub m_ComExecutable_NextDevice(ByVal sStatus As String) Handles m_ComExecutable.NextDevice
            UpdateUi(Sub() lblStatus.Text = sStatus)
        End Sub

        Private Sub m_ComExecutable_PauseProgress(ByVal IsResume As Boolean) Handles m_ComExecutable.PauseProgress
            UpdateUi(Sub() prgProgress.Style = If(IsResume, ProgressBarStyle.Blocks, ProgressBarStyle.Continuous))
        End Sub

        Private Sub UpdateUi(ByVal action As MethodInvoker)
            ' Events can arrive after the form is disposed or before its handle exists; the update
            ' is then skipped, because BeginInvoke needs a live handle.
            If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
            If Me.InvokeRequired Then
                ' BeginInvoke posts the update without waiting, so the worker thread is not held
                ' up by the UI thread.
                Me.BeginInvoke(action)
            Else
                action()
            End If
        End Sub

    End Class

End Namespace
