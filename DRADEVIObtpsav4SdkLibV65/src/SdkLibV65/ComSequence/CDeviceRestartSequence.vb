' Runs a device restart as one blocking sequence: Execute copies the target device into the result
' device, calls RestartDevice, swallows any exception and always raises TakEnd, so callers read
' the outcome from ExecuteResult and LastErrorInfo. RestartDevice runs connect, administrator
' login, device lock and an audit-log check in that order, and stops at the first failure with a
' matching ESDKLIBERROR code. It then forwards the NowExcutingStatus event, found by reflection on
' this instance's type, to NextDevice before it sends the restart request. A Finally block
' releases the lock and the login only for steps that were reached, and only when the restart
' request did not succeed. While a log-warning dialog is open, the Parent form is disabled and
' progress is paused through PauseProgress.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.coresys.framework.v4.AsyncProcess
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui.Utility
Imports DRADEVIO.bt.psa.v2.Interface.Logining
Imports System.Xml.XPath
Namespace SdkLibV65.ComSequence

    Public Class CDeviceRestartSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Execute fills this with a copy of m_targetDevice taken before RestartDevice runs, and
        ''' the Device property returns it; the setter lets a caller replace it.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' Stays E_Public until a caller sets BoxDeleteOption.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' False until RestartDevice returns True inside Execute; if Execute throws before that
        ''' assignment, the previous value is kept.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of the message boxes, and the form that progressSuspend and progressResume disable
        ''' and enable; those methods use it without a Nothing check, so Parent must be set before a
        ''' log-status dialog can appear.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The log and data folders go to the base class; because the target device is copied,
        ''' later changes the caller makes to _TargetDevice do not reach this run.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            '伝わってきた製品鍵を自身内に格納します
            m_CryptoKey = _CryptoKey
            '実行対象となるデバイスをコピーします。
            m_targetDevice = _TargetDevice.Copy
        End Sub


        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        Public Property Device() As CDevice Implements ComSequence.IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Blocking entry point; the Finally block raises TakEnd even after an exception, so
        ''' listeners must treat TakEnd as completion only and read ExecuteResult for success.
        ''' </summary>
        Public Sub Execute() Implements ComSequence.IComExecutable.Execute
            Try

                ' Lets pending window messages run before the long blocking restart starts on this
                ' thread.
                Application.DoEvents()
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                'シーケンスで取得するデータは結果デバイスのプロパティに格納します

                '値を格納する構造を準備します
                '内部状態変数を初期化します。
                m_ResultDevice = m_targetDevice.Copy
                'シーケンスを実行します。
                m_ExecuteResult = Me.RestartDevice(Me.m_targetDevice, m_DeviceManagementInfo)

                '処理が成功した場合の処理を実行します
                If m_ExecuteResult = True Then
                End If
            Catch ex As Exception
                '例外はスローせずに終了します
            Finally
                RaiseEvent TakEnd()
            End Try
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements ComSequence.IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements ComSequence.IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns a single space, not an empty string, when no fault has been recorded.
                If m_Fault Is Nothing Then Return " "
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is stored as a string and CInt converts it, so a non-numeric code
                ' raises an exception here; -1 means no fault has been recorded.
                If Not m_Fault Is Nothing Then
                    Return CInt(m_Fault.faultcode)
                Else
                    Return -1
                End If
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements ComSequence.IComExecutable.LogFileName
            Get
                ' Returns an empty string rather than Nothing when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        '進捗ステータスの更新を行うためのイベントを定義します。
        Public Event NextProgress(ByVal progress As Double) Implements ComSequence.IComExecutable.NextProgress
        'シーケンスの実行に関連するメッセージウィンドウの親を指定します。
        Public Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Global.System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        '進捗ステータスを一時停止、再開するためのイベントを定義します。
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements ComSequence.IComExecutable.PauseProgress
        'シーケンスが終了した場合に発火するイベントを定義します。
        Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

        ''' <summary>
        ''' Returns True only when every step through RestartDeviceMessage succeeds; each early exit
        ''' sets LastError first, and an exception is swallowed, so the function falls through to
        ''' its default of False.
        ''' </summary>
        Public Function RestartDevice(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Snapshots are taken before any device call, both from m_targetDevice: the
            ' DeviceDataB01 data as the before state and DeviceData as the after state.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            LastError = ESDKLIBERROR.NO_ERROR
            m_DeviceManagementInfo = m_DeviceManagementInfo
            ' These flags record which steps completed, so that the Finally block undoes only
            ' those steps.
            Dim bIsConnect As Boolean = False
            Dim bIsExlusive As Boolean
            Dim bIsLogin = False

            bIsExlusive = False
            ' Stays False until the restart message succeeds; the Finally block runs the teardown
            ' only while it is False.
            Dim sendResultLogin As Boolean = False
            Try

                '「接続処理」を呼び出す
                If Not Connect(m_DeviceManagementInfo) Then
                    '接続処理の結果がNGならば、
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                Else
                    bIsConnect = True
                End If

                '「ログイン処理」を呼び出す
                '管理者ログインする
                If Not Login() Then
                    '管理者ログインに失敗したら
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                Else
                    bIsLogin = True
                End If
                '認証直後のウエイト
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '「独占制御開始処理」を呼び出す
                If Not EnterDeviceLock() Then
                    '独占制御に失敗したら
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                Else
                    bIsExlusive = True
                End If

                '「ログ満杯チェック処理」を呼び出す
                Dim auditLogStatus As EAuditLogStatus

                '「ログ満杯状態を取得する」
                If Not GetAuditLogStatus(auditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    ' When the log is full the sequence stops with USER_CANCEL.
                    If auditLogStatus = EAuditLogStatus.Full Then
                        '取得した最新の情報のログ状態が「満杯」だったら、
                        Dim mymsg As New CMessageBox()
                        '「ERROR_LOG_FULL」というmessagebox(error1)をだす
                        progressResume()
                        CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                        Dim mymsg As New CMessageBox()



                        '取得した最新の情報のログ状態が「作成寸前」だったら、
                        '「WARNING_LOG_NEARFULL」というmessagebox(yes/no)をだし
                        progressSuspend()
                        ' The parent stays disabled and progress stays paused while the question
                        ' is open; both answers re-enable them, and Yes goes on to the restart.
                        If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                            progressResume()
                            'noなら「ユーザーキャンセル」に変更して終わる
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                    End If
                End If


                Dim selfType As System.Type
                selfType = Me.GetType

                Dim eInfo As System.Reflection.EventInfo
                ' The event is looked up by this exact name on the runtime type; if it is not
                ' found, eInfo is Nothing, the next use throws, and the Catch ends the function
                ' with False.
                eInfo = selfType.GetEvent("NowExcutingStatus")


                Dim delegateMethod As System.Reflection.MethodInfo
                Dim delegateType As System.Type
                Dim targetMethod As System.Reflection.MethodInfo

                '型を表す Type オブジェクトを取得します。
                delegateType = eInfo.EventHandlerType

                ' GetMethod with only a name finds public methods, so OnNextDevice must stay
                ' public, and its signature must fit the event's handler type or CreateDelegate
                ' throws.
                targetMethod = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
                Dim hdl As System.Delegate
                hdl = System.Delegate.CreateDelegate(delegateType, Me, targetMethod)

                '元のイベントのコールバックを生成します。
                'イベントのAddMethodを取得します。
                delegateMethod = eInfo.GetAddMethod()

                'AddMethodを呼び出し、イベントのコールバックを追加します。
                Dim templist As Object()
                templist = {hdl}
                ' Calling the add accessor subscribes the handler just as AddHandler would, so
                ' each NowExcutingStatus raise comes out again as NextDevice; nothing here removes
                ' it, so each RestartDevice call adds one more subscription.
                delegateMethod.Invoke(Me, templist)


                If Not RestartDeviceMessage() Then
                    Return False
                End If
                ' Setting this flag is what makes the Finally block skip the teardown.
                sendResultLogin = True

                Return True
            Catch ex As Exception
                '例外はスローせずに終了します
            Finally
                ' Raised with an empty status on success, on failure and after an exception alike.
                RaiseEvent NextDevice("")

                '各種接続のクロージャ
                Try
                    ' Errors during teardown are swallowed, so they never replace the function's
                    ' return value.
                    If Not sendResultLogin Then
                        ' Only failures with a recorded error fetch the OpenAPI error detail.
                        If LastError <> ESDKLIBERROR.NO_ERROR Then GetLastOpenApiError()
                        RaiseEvent NextProgress(100)
                        '「独占制御解除処理」を呼び出す
                        If bIsExlusive Then
                            ' Release runs in the reverse order of acquisition: the lock first,
                            ' then logout, each separated by the configured wait.
                            ExitDeviceLock()
                        End If
                        '認証完了直後のウエイト

                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If

                        If bIsLogin Then
                            Logout()
                        End If

                        '認証完了直後のウエイト

                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If

                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    End If
                    ' Runs on every path, whether or not the teardown ran.
                    GC.Collect()
                Catch ex As Exception

                End Try
            End Try

        End Function


        '' シーケンスのバックグラウンド処理の処理のステータスを更新します。
        Private Sub progressSuspend()
            ' False pauses and True resumes; progressResume toggles Enabled and raises the event
            ' in the opposite order.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice

        ''' <summary>
        ''' Target of the delegate built by reflection in RestartDevice.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub
    End Class

End Namespace
