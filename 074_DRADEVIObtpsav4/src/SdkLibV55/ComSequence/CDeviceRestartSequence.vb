' Restarts one device through the CSdkSequence base and reports the outcome to a host through the
' IComExecutable events and properties. Execute copies the target device into the result device,
' then calls RestartDevice. RestartDevice runs a fixed chain: connect, log in, wait, lock the
' device, check the audit log, forward status events, and send the restart message. Each failed
' step records an ESDKLIBERROR code, and the Finally block then unwinds the lock, login and
' logger. Set DeviceManagementInfo and Parent before Execute, because Connect uses the first and
' any audit-log dialog disables the second.
Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV55.ComSequence

    Public Class CDeviceRestartSequence
        Inherits CSdkSequence
        Implements IComExecutable

        '結果デバイス情報
        Private m_ResultDevice As DataObjectV55.CDevice
        Private m_CryptoKey As String

        '実行結果
        Private m_ExecuteResult As Boolean

        Private m_Parent As Form

        'イベント
        Public Event NextProgress(ByVal NowValue As Double) Implements IComExecutable.NextProgress
        Public Event PauseProgress(ByVal bPause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised only from the Finally block of Execute, so the host gets it once per run whether
        ''' or not an exception occurred.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">取得対象デバイス</param>
        ''' <param name="_LogFolder">ログフォルダ パス</param>
        Public Sub New(ByVal _TargetDevice As DataObjectV55.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' A copy is kept, so later changes to the caller's object do not affect this sequence.
            Me.m_targetDevice = _TargetDevice.Copy
        End Sub
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' 削除オプション
        ''' </summary>
        ''' <remarks>デフォルトは公開ボックス削除</remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' 結果デバイス情報
        ''' </summary>
        Public Property Device() As DataObjectV55.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV55.CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property


        ''' <summary>
        ''' 認証情報を設定
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスの再起動
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' 処理中断チェック
                Application.DoEvents()

                If Me.m_targetDevice Is Nothing Then
                    Me.m_ExecuteResult = False
                End If

                ' The result device starts as a copy of the target; ExecuteResult stays False if
                ' anything before RestartDevice returns throws, since the Catch swallows it.
                Me.m_ResultDevice = Me.m_targetDevice.Copy

                '再起動処理
                Me.m_ExecuteResult = Me.RestartDevice(Me.m_targetDevice, Me.m_DeviceManagementInfo)


                If Me.m_ExecuteResult = True Then
                End If

            Catch ex As Exception
            Finally
                '必ず呼ぶ
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' 実行結果を返す
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 直近のエラー コードを取得する (getter)
        ''' </summary>
        ''' <value>直近エラー コード</value>
        ''' <returns>直近エラー コード</returns>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' 直近のエラー要因を取得する (getter)
        ''' </summary>
        ''' <value>直近エラー要因</value>
        ''' <returns>直近エラー要因</returns>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    ' A single space is returned when no fault is recorded, not an empty string.
                    Return " "
                Else
                    Return Me.m_Fault.faultstring
                End If
            End Get
            Set(ByVal value As String)
                Me.m_Fault.faultstring = value
            End Set
        End Property

        ''' <summary>
        ''' 直近のSDKエラー コードを取得する (getter)
        ''' </summary>
        ''' <value>直近のSDKエラー コード</value>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If (Not (m_Fault Is Nothing)) Then
                    ' Returns the recorded fault code converted to Integer, or -1 below when there
                    ' is no fault.
                    Return CInt(m_Fault.faultcode)
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    ' An empty string means no logger exists yet, for example before RestartDevice
                    ' has run.
                    Return ""
                End If
                Return Me.myLogger.FileName
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property


        Public Function RestartDevice(ByVal _Device As DataObjectV55.CDevice, _
                                      ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' Both snapshots come from m_targetDevice as copies: DeviceDataB01 becomes the before
            ' data and DeviceData the after data.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' Cleared first, so the Finally block can tell whether a step below recorded a failure
            ' code.
            LastError = ESDKLIBERROR.NO_ERROR

            m_DeviceManagementInfo = m_DeviceManagementInfo

            'デバイスへの認証
            Dim _ConnectFlag As Boolean = False

            'デバイスロック確認
            Dim _DeviceLocked As Boolean

            ' Set True only after Login succeeds, so the Finally block logs out only when a login
            ' actually happened.
            Dim _AccessDenied As Boolean = False
            _DeviceLocked = False

            Dim cSuccess As Boolean = False

            Try
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                _ConnectFlag = True

                'ログイン
                If Not Me.Login() Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                _AccessDenied = True


                ' Thread.Sleep takes milliseconds; a zero AFTER_LOGIN_WAIT skips the pause.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                'デバイス占有
                If Not Me.EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                _DeviceLocked = True

                'エラーログの状態を確認
                Dim mAuditLogStatus As EAuditLogStatus
                ' A failure to read the audit log status is reported as GET_SUPPORTFUNCTION.
                If Not Me.GetAuditLogStatus(mAuditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full log stops the job with no prompt. The parent stays disabled while the
                ' error is shown.
                If mAuditLogStatus = EAuditLogStatus.Full Then
                    Dim m As New DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox
                    Me.progressSuspend()
                    DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf mAuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim m As New DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox
                    Me.progressSuspend()
                    If DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.progressResume()
                End If

                Dim mEventType As System.Type
                mEventType = Me.GetType()
                ' Looks up the event named NowExcutingStatus on the runtime type. GetEvent returns
                ' Nothing if no such event exists; the next line would then throw, and the Catch
                ' would return False.
                Dim revisedMyEvent As System.Reflection.EventInfo = mEventType.GetEvent("NowExcutingStatus")
                Dim myCompDelegateType As Type = revisedMyEvent.EventHandlerType
                ' Binds OnNextDevice to this instance with the event's own handler type. GetMethod
                ' without binding flags finds only public methods, so OnNextDevice must stay
                ' Public.
                Dim myDelegate As [Delegate] = [Delegate].CreateDelegate(myCompDelegateType, Me, GetType(CDeviceRestartSequence).GetMethod("OnNextDevice"))
                Dim addHandlerMethod As System.Reflection.MethodInfo = revisedMyEvent.GetAddMethod()
                Dim addHandlerArgs() As Object = {myDelegate}
                ' Invoking the add accessor subscribes the handler before RestartDeviceMessage
                ' runs, so status raised during the restart is forwarded as NextDevice.
                addHandlerMethod.Invoke(Me, addHandlerArgs)

                ' No code is set here on failure; whatever LastError RestartDeviceMessage left is
                ' what the Finally block sees.
                If Not Me.RestartDeviceMessage() Then
                    Return False
                End If

                cSuccess = True
                Return True

            Catch ex As Exception
                Return False
            Finally

                ' An empty status is sent on every exit path, success or failure.
                RaiseEvent NextDevice("")

                Try
                    ' Cleanup runs only on failure; after success the lock, login and logger are
                    ' left as RestartDeviceMessage left them. For example, if EnterDeviceLock
                    ' fails, LastError is DEVICE_LOCK, _DeviceLocked is False and _AccessDenied is
                    ' True. The error detail is then fetched, progress jumps to 100,
                    ' ExitDeviceLock is skipped, Logout runs and the logger is closed.
                    If cSuccess = False Then
                        ' An exception caught before any step set a code leaves NO_ERROR, so no
                        ' API error detail is fetched in that case.
                        If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                            Me.GetLastOpenApiError()
                        End If

                        RaiseEvent NextProgress(100)

                        If _DeviceLocked Then
                            ' Steps are undone in reverse order: unlock, then log out, with the
                            ' configured wait before each.
                            Me.ExitDeviceLock()
                        End If

                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If
                        If _AccessDenied Then
                            'ログアウト
                            Me.Logout()
                        End If


                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If

                        'ログのクローズ
                        If Me.myLogger IsNot Nothing Then
                            Me.myLogger.Close()
                        End If
                    End If
                    ' Runs on every path; the surrounding Try keeps a cleanup exception from
                    ' escaping the Finally block.
                    GC.Collect()
                Catch ex As Exception

                End Try

            End Try
        End Function

        Private Sub progressSuspend()
            ' Raises PauseProgress(False) and then disables Parent, so the host cannot interact
            ' while a dialog is shown. progressResume does the reverse in the opposite order.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Reflection target that relays the NowExcutingStatus payload unchanged to NextDevice
        ''' subscribers.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub
    End Class

End Namespace
