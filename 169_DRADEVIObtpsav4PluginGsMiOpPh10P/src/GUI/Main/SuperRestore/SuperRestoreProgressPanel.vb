' Runs the super restore sequence on a background thread while a progress bar animates, then moves
' the wizard on once the sequence reports its end. On Load the sequence is built from the settings
' and a start timer is armed. The first start tick subscribes to the sequence's progress, pause
' and end events, starts the worker thread and starts a 100 ms progress timer. Each progress tick
' moves the bar up toward the ceiling the sequence allows. After TaskEnd sets its flag, only the
' first tick to see it stops the timer and raises OnNextEvent on the UI thread through Invoke.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace GUI.Main.SuperRestore
Public Class SuperRestoreProgressPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "Member iables"

    ''' <summary>
    '''   スレッド実行タイプ
    ''' </summary>
    ''' <remarks></remarks>

    Public ComExecutable As IComExecutable

    '''<summary>
    '''処理を行うスレッド
    '''</summary>
    Private myThread As Threading.Thread

    '''<summary>
    '''タイマーの間隔[ms]
    '''</summary>
    Private Const TIMER_INTERVAL As Integer = 100
    ''' <summary>
    ''' This is the step added on each ordinary progress tick, and it is applied twice to the bar
    ''' maximum, giving 30 * 10 * 10 = 3000.
    ''' </summary>
    Private Const PROGRESS_VALUE As Integer = 10

    '''<summary>
    '''タスク終了フラグ
    '''</summary>
    Private myTaskEnd As Boolean = False

    ''' <summary>
    '''   進捗状況表示用タイマー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ProgressTimer As Threading.Timer

    ''' <summary>
    '''   開始用タイマー
    ''' </summary>
    ''' <remarks></remarks>
    Private m_StartTimer As Threading.Timer

    ''' <summary>
    ''' デフォルトの処理時間
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ProcessingTime As Integer = 30

    ''' <summary>
    ''' Makes later start ticks return at once, so the worker thread and progress timer are created
    ''' only once.
    ''' </summary>
    Private m_Started As Boolean = False

    ''' <summary>
    ''' Set to 1 by the first timer callback that goes on to raise OnNextEvent.
    ''' </summary>
    Private m_NextRaised As Integer = 0

    Private culture As System.Globalization.CultureInfo '動作環境のカルチャ情報

#End Region

    ''' <summary>
    ''' The bar may not climb past this value before the end. It starts at 0, so the bar stays still
    ''' until OnNextProgress reports a percentage.
    ''' </summary>
    Private m_NextProgressValue As Integer '次のPANELまでのプログレススバーの進捗

    ''' <summary>
    '''   設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Private m_SuperRestoreSetting As CSuperRestoreSetting
    ''' <summary>
    ''' The step is passed to SetProgressValue through this field because CallDelegate takes no
    ''' arguments.
    ''' </summary>
    Private m_StepValue As Integer = 0

    ''' <summary>
    ''' This must be set before Load, which reads the device and paths from it. TaskEnd later writes
    ''' the results back into the same object.
    ''' </summary>
    Public Property SuperRestoreSetting() As CSuperRestoreSetting
        Get
            Return m_SuperRestoreSetting
        End Get
        Set(ByVal value As CSuperRestoreSetting)
            m_SuperRestoreSetting = value
        End Set
    End Property
#Region "Constructor"

    Public Sub New()
        InitializeComponent()
        InitControl()

    End Sub

#End Region

#Region "IWizardPanel"

    ''' <summary>
    ''' Back, Next and Cancel are all disabled, so the page can only leave by raising OnNextEvent
    ''' itself.
    ''' </summary>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Private Methods"

#Region "IWizardPanel"

    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    Private Sub InitControl()
        CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub


#End Region

#Region "Event handle"

    ''' <summary>
    '''   フォームキーダウンイベント
    ''' </summary>
    ''' <param name="sender">呼出元</param>
    ''' <param name="e">処理引数</param>
    ''' <remarks></remarks>
    Private Sub FCommonProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Marks Alt+F4 as handled so the key press goes no further.
        If e.Alt And e.KeyCode = Keys.F4 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    '''   フォーム操作イベント
    ''' </summary>
    ''' <param name="sender">呼出元</param>
    ''' <param name="e">処理引数</param>
    ''' <remarks></remarks>
    Private Sub FCommonProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim currentCulture As New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
        Try
            culture = currentCulture
        Catch ex As Exception

        End Try

        InitControl()
        ' The device comes from the first MFP data entry, so an empty list throws here.
        Dim dev As CDevice = m_SuperRestoreSetting.CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device

        Dim logFileName As String = m_SuperRestoreSetting.LogFilename


        myTaskEnd = False
        ComExecutable = New CSuperRestoreSequence(m_SuperRestoreSetting.LogFolderPath, logFileName, m_SuperRestoreSetting.DataFolderPath)
        ComExecutable.Device = dev
        ComExecutable.DeviceManagementInfo = m_SuperRestoreSetting.ManagementInfo
        'データベースへの登録処理のみでタイムアウトが生じないようにする
        ProgressBar1.Maximum = m_ProcessingTime * PROGRESS_VALUE * PROGRESS_VALUE

        ' The first tick comes 300 ms after Load, so the page is shown before work begins.
        ' startByTimer cancels the 500 ms repeat on that first tick.
        m_StartTimer = New Threading.Timer(AddressOf startByTimer, Nothing, 300, 500)
    End Sub

    ''' <summary>
    ''' The start timer's first tick: stops that timer, joins the sequence's progress events to
    ''' this page, runs the restore on its own thread and starts the progress timer.
    ''' </summary>
    Private Sub startByTimer(ByVal state As Object)
        If m_Started Then Return
        m_Started = True
        ' Stops the start timer from firing again.
        m_StartTimer.Change(-1, -1)
        ComExecutable.Parent = Me.FindForm()
        AddHandler ComExecutable.NextProgress, AddressOf OnNextProgress
        AddHandler ComExecutable.PauseProgress, AddressOf OnPauseProgress
        AddHandler ComExecutable.TakEnd, AddressOf TaskEnd
        ' The thread runs the sequence's Execute. IsBackground lets the process exit while the
        ' thread is still running.
        myThread = New Threading.Thread(AddressOf ComExecutable.Execute)
        myThread.IsBackground = True
        myThread.Start()
        ' The first tick comes at once, then one every TIMER_INTERVAL (100 ms) on thread-pool
        ' threads.
        m_ProgressTimer = New Threading.Timer(AddressOf progressByTimer, Nothing, 0, TIMER_INTERVAL)
    End Sub

    ''' <summary>
    '''   プログレスバーの状態変更
    ''' </summary>
    ''' <param name="onOff">True,false</param>
    ''' <remarks>   </remarks>
    Private Sub OnPauseProgress(ByVal onOff As Boolean)
        ' True resumes ticking immediately and False halts ticks until the timer is resumed, which
        ' freezes the bar.
        If onOff Then

            m_ProgressTimer.Change(0, TIMER_INTERVAL)

        Else
            m_ProgressTimer.Change(-1, -1)
        End If
    End Sub

    ''' <summary>
    '''   プログレスバーの状態変更
    ''' </summary>
    ''' <param name="sender">呼出元</param>
    ''' <remarks>   </remarks>
    Private Sub progressByTimer(ByVal sender As Object)
        ' This branch runs when there is no thread, or when the thread has finished and TaskEnd
        ' has set the flag.
        If myThread Is Nothing OrElse _
           (Not myThread.IsAlive AndAlso myTaskEnd) Then
            'スレッドが終了していない場合、すぐに次の画面に移行しない
            ' Callbacks already running or queued also reach this branch, so only the first one
            ' goes on.
            If Threading.Interlocked.Exchange(m_NextRaised, 1) <> 0 Then
                Return
            End If
            Try
                If m_ProgressTimer IsNot Nothing Then
                    ' The timer is stopped first so no further ticks are started.
                    Me.m_ProgressTimer.Change(-1, -1)
                    Me.m_ProgressTimer.Dispose()
                End If
            Catch ex As Exception

            End Try

            ' If more than 10% of the bar is left, it is filled quickly. For example, Maximum 3000
            ' and Value 1200 leave 1800, which is more than 300, so the step is 18. The bar then
            ' moves 99 times at 20 ms each and stops at 2982, before the page moves on.
            Dim vTmpValue As Integer = ProgressBar1.Maximum - ProgressBar1.Value
            If vTmpValue > ProgressBar1.Maximum * 0.1 Then
                Dim ProgressValue As Double = vTmpValue / 100
                For Counter As Integer = 0 To TIMER_INTERVAL
                    Threading.Thread.Sleep(20)
                    ' The loop stops before a step would reach Maximum.
                    If ProgressBar1.Value + Convert.ToInt32(ProgressValue) >= ProgressBar1.Maximum Then
                        Exit For
                    End If
                    m_StepValue = Convert.ToInt32(ProgressValue)
                    Me.Invoke(New CallDelegate(AddressOf Me.SetProgressValue))
                Next
            End If
            Dim tDel As OnNextEventDelegate = AddressOf Me.InvokeOnNextEvent
            ' Invoke raises the event on the UI thread and blocks this timer thread until the
            ' handlers return.
            Me.Invoke(tDel, New Object() {})
        Else

            '進捗表示を行う場合
            If myTaskEnd Then
                ' The end has been flagged but the thread is still alive, so after the same
                ' single-winner check the thread is aborted.
                If Threading.Interlocked.Exchange(m_NextRaised, 1) <> 0 Then
                    Return
                End If

                Try
                    If m_ProgressTimer IsNot Nothing Then
                        Me.m_ProgressTimer.Change(-1, -1)
                        Me.m_ProgressTimer.Dispose()
                    End If
                Catch ex As Exception

                End Try

                '処理が終了している場合
                If Not myThread Is Nothing Then
                    Try
                        ' TaskEnd has already stored the results, so the thread is stopped rather
                        ' than waited for. Any exception here is ignored.
                        myThread.Abort()
                        myThread = Nothing
                    Catch ex As Exception

                    End Try
                End If


                Dim tDel As OnNextEventDelegate = AddressOf Me.InvokeOnNextEvent
                Me.Invoke(tDel, New Object() {})
            ElseIf ProgressBar1.Value < ProgressBar1.Maximum AndAlso ProgressBar1.Value < m_NextProgressValue Then
                '終了していない場合 
                m_StepValue = PROGRESS_VALUE
                ' Otherwise, while below both Maximum and the ceiling, the bar gains 10 per tick,
                ' which is 100 per second. A ceiling of 1500 (50%) is therefore reached after
                ' about 15 seconds.
                Me.Invoke(New CallDelegate(AddressOf Me.SetProgressValue))
            End If

        End If

    End Sub

    Private Delegate Sub CallDelegate()
    Private Delegate Sub OnNextEventDelegate()
    Private Sub InvokeOnNextEvent()
        RaiseEvent OnNextEvent()
    End Sub

    ''' <summary>
    '''   Nextパネルへ遷移しても良い時を指定する。
    ''' </summary>
    ''' <param name="percent">指定するパーセント</param>
    ''' <remarks></remarks>
    Private Sub OnNextProgress(ByVal percent As Double)
        ' Converts a percentage into bar units, so 40 gives 3000 * 40 / 100 = 1200.
        m_NextProgressValue = Convert.ToInt32(ProgressBar1.Maximum * percent / 100)
    End Sub

    ''' <summary>
    ''' Runs on whatever thread raises TakEnd. The results are stored before the flag is set, so a
    ''' tick that sees the flag also finds the results saved.
    ''' </summary>
    Private Sub TaskEnd()
        m_SuperRestoreSetting.ManagementInfo = ComExecutable.DeviceManagementInfo.Copy()
        m_SuperRestoreSetting.EndWithSuccess = ComExecutable.ExecuteResult
        myTaskEnd = True
    End Sub

    Private Sub SetProgressValue()
        ' A step that would pass Maximum is skipped, not clipped.
        If ProgressBar1.Value + m_StepValue <= ProgressBar1.Maximum Then
            ProgressBar1.Value += m_StepValue
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
