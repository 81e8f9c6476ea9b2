' Runs the authentication restore on a worker thread and moves a progress bar until the wizard can
' go on. Load picks an executor from the setting's management info and arms a start timer. Its
' first tick hooks the executor's events and starts the thread, and a second timer then polls the
' thread. The executor reports percentages that become a target, and the poll steps the bar toward
' it. Once taskEnd has copied results into the shared AuthRestoreSetting and set myTaskEnd, the
' poll stops, tops up the bar and raises OnNextEvent on the UI thread.
Imports System.Globalization
Imports DRADEVIO.bt.psa.v3.Plugin.PelveTo.Library
Imports DRADEVIO.bt.psa.v3.Plugin.PelveTo.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin
Imports System.Threading
Imports DRADEVIO.bt.psa.v3.SdkLibV32.ComSequence

''' <summary>
''' 認証のリストア(プログレス)コントロール
''' </summary>
''' <remarks></remarks>
Public Class AuthRestoreProgressPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' Despite its name, neither timer uses this value; it bounds the finishing loop in
    ''' progressByTimer, which runs i from 0 to 100, so at most 101 passes of 20 ms each, about two
    ''' seconds.
    ''' </summary>
    Private Const TIMER_INTERVAL As Integer = 100

    ''' <summary>
    ''' Used twice: squared with m_ProcessingTime to size the bar at Load (30 × 10 × 10 = 3000
    ''' units), and as the step the poll adds per tick while the worker is running.
    ''' </summary>
    Private Const PROGRESS_VALUE As Integer = 10
    ''' <summary>
    ''' Worker thread that runs the executor; it stays Nothing until the first start tick and is set
    ''' back to Nothing after it is aborted.
    ''' </summary>
    Private myThread As Thread = Nothing
    ''' <summary>
    ''' Set only by taskEnd, as its very last statement, and cleared on Load; the poll treats it as
    ''' the sign that results have already been copied back.
    ''' </summary>
    Private myTaskEnd As Boolean = False
    Private m_ProgressTimer As System.Threading.Timer
    Private m_StartTimer As System.Threading.Timer
    ''' <summary>
    ''' Only read at Load to size the bar; it is zeroed when the finished poll stops its timer,
    ''' which leaves the Maximum already set unchanged.
    ''' </summary>
    Private m_ProcessingTime As Integer = 30
    ''' <summary>
    ''' Target bar value derived from the executor's last reported percentage; the poll only
    ''' advances the bar while it is below this.
    ''' </summary>
    Private m_NextProgressValue As Integer = 0
    Private m_AuthRestoreSetting As AuthRestoreSetting

    Private culture As CultureInfo
    ''' <summary>
    ''' Carries the increment into SetProgressValue, since CallDelegate takes no arguments; it is
    ''' written on the timer thread just before each Invoke.
    ''' </summary>
    Private m_StepValue As Integer = 0
    ''' <summary>実行クラス</summary>
    Public ComExecutable As IComExecutable

    ''' <summary>
    ''' プログレス処理用Delegate
    ''' </summary>
    ''' <remarks></remarks>
    Private Delegate Sub CallDelegate()

    ''' <summary>
    ''' OnNextEvent用Delegate
    ''' </summary>
    ''' <remarks></remarks>
    Private Delegate Sub OnNextEventDelegate()

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.initControl()
    End Sub

    ''' <summary>
    ''' Alt+F4キーの無効化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AuthRestoreProgressPanel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only the Alt+F4 combination is marked handled; every other key, including plain F4, is
        ' left alone.
        If e.Alt Then
            If e.KeyCode = Keys.F4 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub AuthRestoreProgressPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared at each Load so the poll waits for this run's taskEnd.
        myTaskEnd = False
        ' ThreadCultureを設定
        Dim currentUi As New System.Globalization.CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            Me.culture = currentUi
        Catch ex As Exception
        End Try


        ' CAuthRestoreWriteLocal is chosen under local-file management and
        ' CAuthRestoreWriteSequence otherwise; both get the same six values, so AuthRestoreSetting
        ' must be assigned before the panel loads or this line fails on Nothing.
        If (Me.m_AuthRestoreSetting.ManagementInfo.IsLocalFileManagement) Then
            Me.ComExecutable = New CAuthRestoreWriteLocal( _
                                    Me.m_AuthRestoreSetting.Device, _
                                    Me.m_AuthRestoreSetting.LogFolderPath, _
                                    Me.m_AuthRestoreSetting.DataFolderPath, _
                                    Me.m_AuthRestoreSetting.CryptoKey, _
                                    Me.m_AuthRestoreSetting.CanRestoreAuthCounter, _
                                    Me.m_AuthRestoreSetting.CanRestoreReferLicence)
        Else
            Me.ComExecutable = New CAuthRestoreWriteSequence( _
                                    Me.m_AuthRestoreSetting.Device, _
                                    Me.m_AuthRestoreSetting.LogFolderPath, _
                                    Me.m_AuthRestoreSetting.DataFolderPath, _
                                    Me.m_AuthRestoreSetting.CryptoKey, _
                                    Me.m_AuthRestoreSetting.CanRestoreAuthCounter, _
                                    Me.m_AuthRestoreSetting.CanRestoreReferLicence)
        End If
        ' Handed over before the thread starts; taskEnd later takes a copy back from the executor
        ' rather than relying on this reference.
        ComExecutable.DeviceManagementInfo = Me.m_AuthRestoreSetting.ManagementInfo

        ' 処理中を表示
        Me.ProgressBar1.Maximum = Me.m_ProcessingTime * PROGRESS_VALUE * PROGRESS_VALUE

        ' The first tick comes after 300 ms and startTimer stops this timer on it, so the 500 ms
        ' period only matters for a tick already queued, which the myThread guard turns away.
        Me.m_StartTimer = New System.Threading.Timer(AddressOf Me.startTimer, Nothing, 300, 500)

    End Sub

#Region "*** IWizardPanelプロパティ ***"
    ''' <summary>
    '''  実行時のフォージョン・インフォの受け渡し
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthRestoreSetting() As AuthRestoreSetting Implements IWizardPanel.AuthRestoreSetting
        Get
            Return Me.m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            Me.m_AuthRestoreSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' キャンセルボタンのキャプション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' 次へボタンのキャプション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property
#End Region

#Region "*** IControlConfigプロパティ ***"
    ''' <summary>
    ''' 戻るボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            ' Back, Cancel and Next are all disabled while the restore runs, so the wizard leaves
            ' this panel only when the poll raises OnNextEvent.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' キャンセルボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' 次へボタンの有効無効
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return False

        End Get
    End Property
#End Region

    Private Sub initControl()
        'ツールチップ設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

    End Sub

    ''' <summary>
    ''' 次へボタンを押した時に呼ばれる
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
    ''' <summary>
    ''' Reached only through Invoke from the timer thread, so OnNextEvent handlers run on the
    ''' control's UI thread.
    ''' </summary>
    Private Sub InvokeOnNextEvent()
        RaiseEvent OnNextEvent()
    End Sub

    ''' <summary>
    ''' BackGrundから呼ばれるコールバック関数群
    ''' </summary>
    ''' <param name="percent"></param>
    ''' <remarks></remarks>
    Private Sub onNextProgress(ByVal percent As Double)
        ' Scales a 0–100 percentage to bar units: with a 3000-unit bar, 25 gives 750;
        ' Convert.ToInt32 rounds to the nearest integer.
        Me.m_NextProgressValue = System.Convert.ToInt32(Me.ProgressBar1.Maximum * percent / 100)
    End Sub

    ''' <summary>
    ''' Pause notifications are received but change neither the bar nor the timers.
    ''' </summary>
    Private Sub OnPauseProgress(ByVal onOff As Boolean)

    End Sub

    ''' <summary>
    ''' 開始タイマー：通信処理をバックグラウンドで開始する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks>
    ''' The first tick stops the start timer and starts the sequence once, on its own thread,
    ''' with its progress, pause and end events joined; the progress timer then follows the
    ''' thread every 100 ms (the bar's 3000 units at 10 a tick take about 30 seconds).
    ''' </remarks>
    Private Sub startTimer(ByVal sender As Object)
        Me.m_StartTimer.Change(Timeout.Infinite, Timeout.Infinite)
        ' Turns away a tick that was already in flight when the timer was stopped above.
        If Me.myThread IsNot Nothing Then Return

        ' Handlers are attached before Start so no progress or end event raised early in Execute
        ' is missed.
        AddHandler Me.ComExecutable.NextProgress, AddressOf Me.onNextProgress
        AddHandler Me.ComExecutable.PauseProgress, AddressOf Me.OnPauseProgress
        AddHandler Me.ComExecutable.TakEnd, AddressOf Me.taskEnd

        Me.myThread = New Thread(AddressOf Me.ComExecutable.Execute)
        ' When a culture was captured at Load, the worker runs under it for both formatting and UI
        ' resources instead of its default culture.
        If Me.culture IsNot Nothing Then
            Me.myThread.CurrentCulture = Me.culture
            Me.myThread.CurrentUICulture = Me.culture
        End If
        Me.myThread.Start()

        Me.m_ProgressTimer = New System.Threading.Timer(AddressOf Me.progressByTimer, Nothing, 100, 100)
    End Sub

    ''' <summary>
    ''' タイマーによるプログレスの更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub progressByTimer(ByVal sender As Object)
        ' バックグラウンド処理が終了しているかチェック
        If Me.myThread Is Nothing OrElse Not Me.myThread.IsAlive Then
            ' バックグラウンド処理が終了している
            If myTaskEnd Then
                ' Runs on a thread-pool timer thread. Reaching here means the worker has exited
                ' and taskEnd has finished, so the timer is stopped before the bar is topped up
                ' and the wizard moves on.
                Dim currentValue As Integer

                Try
                    If Not (m_ProgressTimer Is Nothing) Then
                        m_ProgressTimer.Change(Timeout.Infinite, Timeout.Infinite)
                        m_ProgressTimer.Dispose()

                        m_ProcessingTime = 0
                    End If
                Catch ex As Exception
                End Try

                ' Units still missing; for example, at 1200 of 3000, 1800 remain.
                currentValue = Me.ProgressBar1.Maximum - Me.ProgressBar1.Value
                ' Only gaps larger than a tenth of the bar (300 of 3000) get the finishing
                ' animation; smaller gaps are left as they are before moving on.
                If Me.ProgressBar1.Maximum * 0.1 < currentValue Then
                    ' Spreads the gap over 100 steps: 1800 / 100 gives 18 per step.
                    Dim step_value As Double = CDbl(currentValue) / 100

                    For i As Integer = 0 To TIMER_INTERVAL
                        System.Threading.Thread.Sleep(20)
                        ' Stops one step short of Maximum: from 1200 in steps of 18, the bar
                        ' reaches 2982 after 99 steps, the next step would hit 3000, and the loop
                        ' exits there.
                        If Me.ProgressBar1.Value + System.Convert.ToInt32(step_value) >= Me.ProgressBar1.Maximum Then
                            Exit For
                        End If

                        Me.m_StepValue = System.Convert.ToInt32(step_value)

                        ' The bar is only changed on the UI thread, and Invoke blocks this timer
                        ' thread until each step is applied.
                        Me.Invoke(New CallDelegate(AddressOf SetProgressValue))
                    Next

                End If

                ' Raised after the top-up, again through the UI thread.
                Dim d As New OnNextEventDelegate(AddressOf InvokeOnNextEvent)
                Me.Invoke(d, New Object() {})
                Return
            End If
        End If

        ' Here myTaskEnd can only be True while the worker is still alive, meaning taskEnd has run
        ' but Execute has not returned; in this case the bar is not topped up.
        If myTaskEnd Then
            ' バックグラウンド処理が終了している (ユーザーが中止した場合)
            Try
                If Not (m_ProgressTimer Is Nothing) Then
                    m_ProgressTimer.Change(Timeout.Infinite, Timeout.Infinite)
                    m_ProgressTimer.Dispose()
                    m_ProgressTimer = Nothing
                End If
            Catch ex As Exception
            End Try

            ' Threadの強制終了
            If Not (Me.myThread Is Nothing) Then
                Try
                    ' Thread.Abort raises ThreadAbortException in the worker; any exception from
                    ' this is swallowed and the wizard still moves on.
                    Me.myThread.Abort()
                    Me.myThread = Nothing
                Catch ex As Exception
                End Try
            End If

            Dim d As New OnNextEventDelegate(AddressOf InvokeOnNextEvent)
            Me.Invoke(d, New Object() {})

            Return
        ElseIf (Me.ProgressBar1.Value < Me.ProgressBar1.Maximum) AndAlso (Me.ProgressBar1.Value < Me.m_NextProgressValue) Then
            Me.m_StepValue = PROGRESS_VALUE

            Me.Invoke(New CallDelegate(AddressOf SetProgressValue))
        End If

    End Sub

    ''' <summary>
    ''' Handler for the executor's TakEnd event, run on whatever thread raises it. It copies the
    ''' results and device data into the shared setting, then sets myTaskEnd last so the poll never
    ''' acts on half-copied data.
    ''' </summary>
    Private Sub taskEnd()

        With Me.m_AuthRestoreSetting
            .ManagementInfo = Me.ComExecutable.DeviceManagementInfo.Copy
            .EndWithSuccess = Me.ComExecutable.ExecuteResult
            .LogFilename = Me.ComExecutable.LogFileName

            .Device.DeviceDataB01.Authentication = Me.ComExecutable.Device.DeviceDataB01.Authentication.Copy
            ' DeviceData is filled from the executor's DeviceDataB02, not from its DeviceData,
            ' here and in every group below.
            .Device.DeviceData.Authentication = Me.ComExecutable.Device.DeviceDataB02.Authentication.Copy
            .Device.DeviceDataB02.Authentication = Me.ComExecutable.Device.DeviceDataB02.Authentication.Copy

            .Device.DeviceDataB01.DeviceBox = Me.ComExecutable.Device.DeviceDataB01.DeviceBox.Copy
            .Device.DeviceData.DeviceBox = Me.ComExecutable.Device.DeviceDataB02.DeviceBox.Copy
            .Device.DeviceDataB02.DeviceBox = Me.ComExecutable.Device.DeviceDataB02.DeviceBox.Copy

            .Device.DeviceDataB01.Address = Me.ComExecutable.Device.DeviceDataB01.Address.Copy
            .Device.DeviceData.Address = Me.ComExecutable.Device.DeviceDataB02.Address.Copy
            .Device.DeviceDataB02.Address = Me.ComExecutable.Device.DeviceDataB02.Address.Copy

            ' AuthDeviceSetting
            .Device.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.ComExecutable.Device.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
            .Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
            .Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()

            ' With the AuthDevice function loaded, the whole DeviceAdminSetting is replaced, which
            ' supersedes the AuthDeviceSetting copies just made.
            If .ManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.AuthDevice) Then
                .Device.DeviceDataB01.DeviceAdminSetting = Me.ComExecutable.Device.DeviceDataB01.DeviceAdminSetting.Copy()
                .Device.DeviceData.DeviceAdminSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.Copy()
                .Device.DeviceDataB02.DeviceAdminSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.Copy()
            End If

            ' Runs after the admin-setting copy, so the reference licence settings are applied on
            ' top of whichever DeviceAdminSetting is now in place.
            If (.CanRestoreReferLicence) Then
                .Device.DeviceDataB01.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.ComExecutable.Device.DeviceDataB01.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                .Device.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                .Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy

            End If
        End With

        If Me.m_AuthRestoreSetting.EndWithSuccess Then
            ' キャッシュファイル書き込み
            Dim cacheFileName As String = Me.m_AuthRestoreSetting.ManagementInfo.LocalFileName
            ' The cache path is DataFolderPath, a backslash and the management info's
            ' LocalFileName; the device data is written with the setting's CryptoKey.
            CLocalFileConctol.WriteToCacheFile(Me.m_AuthRestoreSetting.ManagementInfo, Me.m_AuthRestoreSetting.Device, Me.m_AuthRestoreSetting.DataFolderPath & "\" & cacheFileName, Me.m_AuthRestoreSetting.CryptoKey)

        ElseIf Not Me.ComExecutable.LastErrorInfo.Equals(CSdkSequence.ESDKLIBERROR.OK) Then
            ' A failed run records the executor's error code only when it differs from OK;
            ' otherwise LastErrorInfo keeps its earlier value.
            Me.m_AuthRestoreSetting.LastErrorInfo = Me.ComExecutable.LastErrorInfo
        End If

        myTaskEnd = True
    End Sub

    ''' <summary>
    ''' プログレスバーの値を進める
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetProgressValue()
        ' A step that would pass Maximum is skipped, not clamped: at 2995 with a step of 10, the
        ' bar stays at 2995.
        If Me.ProgressBar1.Value + Me.m_StepValue <= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value += Me.m_StepValue
        End If
    End Sub

End Class
