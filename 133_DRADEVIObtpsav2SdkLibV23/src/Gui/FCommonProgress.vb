' Shared by the v2/v3 SdkLibs: 098 (SdkLib) and 105 (SdkLibV31) compile this file too, each under its own root namespace.
Namespace Gui

    ''' <summary>
    ''' The modal progress dialog of a controller: once shown it runs ComExecutable.Execute on a
    ''' worker thread, as that sequence's Parent (the sequence shows its own dialogs through
    ''' Invoke on it), follows NextProgress and closes at TakEnd. With EnableCancel, Cancel stops
    ''' the worker, which the sequences take as the user's cancel.
    ''' </summary>
    Public Class FCommonProgress
        Inherits Form

        Private WithEvents m_ComExecutable As ComSequence.IComExecutable
        Private WithEvents btnCancel As New Button
        Private ReadOnly lblDescription As New Label
        Private ReadOnly prgProgress As New ProgressBar
        Private m_Worker As Threading.Thread
        Private m_Ended As Boolean

        Public Sub New()
            Me.Name = "FCommonProgress"
            Me.Text = "Communicating"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Drawing.Size(360, 110)
            lblDescription.Name = "lblDescription"
            lblDescription.Text = "Communicating with the device. Please wait."
            lblDescription.SetBounds(12, 12, 336, 20)
            prgProgress.SetBounds(12, 38, 336, 20)
            btnCancel.Name = "btnCancel"
            btnCancel.Text = "Cancel"
            btnCancel.SetBounds(273, 72, 75, 25)
            btnCancel.Enabled = False
            Me.Controls.AddRange(New Control() {lblDescription, prgProgress, btnCancel})
        End Sub

        Public Property ComExecutable() As ComSequence.IComExecutable
            Get
                Return m_ComExecutable
            End Get
            Set(ByVal value As ComSequence.IComExecutable)
                m_ComExecutable = value
            End Set
        End Property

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
            m_Worker = New Threading.Thread(AddressOf Run)
            m_Worker.IsBackground = True
            m_Worker.Start()
        End Sub

        Private Sub Run()
            Try
                m_ComExecutable.Execute()
            Catch ex As Exception
            Finally
                EndProgress()
            End Try
        End Sub

        Private Sub EndProgress()
            If m_Ended OrElse Not Me.IsHandleCreated Then Return
            m_Ended = True
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Sub

        Private Sub m_ComExecutable_TakEnd() Handles m_ComExecutable.TakEnd
            EndProgress()
        End Sub

        Private Sub m_ComExecutable_NextProgress(ByVal progress As Double) Handles m_ComExecutable.NextProgress
            If Not Me.IsHandleCreated Then Return
            Me.BeginInvoke(New MethodInvoker(Sub() prgProgress.Value = CInt(Math.Max(0, Math.Min(100, progress)))))
        End Sub

        Private Sub m_ComExecutable_PauseProgress(ByVal pauseFlag As Boolean) Handles m_ComExecutable.PauseProgress
            ' False while the sequence shows a dialog of its own, True when it goes on.
            If Not Me.IsHandleCreated Then Return
            Me.BeginInvoke(New MethodInvoker(Sub() prgProgress.Style = If(pauseFlag, ProgressBarStyle.Blocks, ProgressBarStyle.Continuous)))
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            btnCancel.Enabled = False
            If m_Worker IsNot Nothing AndAlso m_Worker.IsAlive Then
                m_Worker.Abort()
            End If
        End Sub

    End Class

End Namespace
