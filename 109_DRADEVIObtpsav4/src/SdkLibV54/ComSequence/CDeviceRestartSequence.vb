' Restarts a device as one worker-thread sequence, using the connect, login, lock and messaging
' calls this class inherits. Execute copies the target device into the result, runs RestartDevice,
' stores its Boolean outcome and always raises TakEnd. RestartDevice connects, logs in, takes the
' device lock and checks the audit log status. It asks the user through dialogs on the parent form
' when that log is full or near full, forwards NowExcutingStatus notifications as NextDevice and
' then sends the restart message. The error code and fault details set along the way stay readable
' through the IComExecutable properties after the thread ends.
Option Strict On
Option Explicit On

Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Crypto
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CardPluginInterfaceManager
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports PluginInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Dialog
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility

Namespace SdkLibV54.ComSequence
    Public Class CDeviceRestartSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "メンバ"
        ''' <summary>
        ''' Filled by Execute with a copy of the target device taken before the restart runs, and
        ''' exposed through Device.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
        Private m_CryptoKey As String
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Outcome of the last RestartDevice call made by Execute; it stays False until Execute has
        ''' run.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for the log-status dialogs; progressSuspend and progressResume also disable
        ''' and re-enable it around them.
        ''' </summary>
        Private m_Parent As Form
#End Region

#Region "コンストラクタ"
        ''' <param name="_TargetDevice">接続先デバイス情報</param>
        ''' <param name="_LogFolder">ログ保存フォルダ</param>
        ''' <param name="_DataFolder">データ保存フォルダ</param>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base class receives the log and data folders; the crypto key is only stored
            ' here.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            '接続先デバイス情報の設定
            Me.m_targetDevice = _TargetDevice.Copy()
        End Sub

#End Region



#Region "プロパティ"
        ''' <summary>
        ''' データ削除時オプション取得/設定
        ''' </summary>
        WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                ' The value is kept in the field; nothing in this class reads it back.
                Me.myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' 初期化済みデバイスの形式で結果を取得する
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds the pre-restart copy made in Execute unless a caller has replaced it
                ' through the setter.
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' This same field is overwritten by RestartDevice with the connection info passed
                ' to it.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
#End Region

#Region "パブリックメソッド"

        ''' <summary>
        ''' ワーカースレッドで実行されるシーケンス実体
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Every exception is swallowed so the worker thread never faults; callers learn the
            ' outcome only from ExecuteResult and the error properties.
            Try
                ''安全機構
                System.Windows.Forms.Application.DoEvents()
                If Me.m_targetDevice Is Nothing Then
                    Me.m_ExecuteResult = False
                End If

                ' Taken before the restart, so Device reports the device as it was when the
                ' sequence began.
                Me.m_ResultDevice = Me.m_targetDevice.Copy()
                ' RestartDevice receives this object's own target device and management info.
                Me.m_ExecuteResult = RestartDevice(Me.m_targetDevice, Me.m_DeviceManagementInfo)
                If Me.m_ExecuteResult Then
                End If
            Catch ex As Exception
            Finally
                ' Raised in Finally so the waiting caller is told the thread has ended on success,
                ' failure and exception alike.
                RaiseEvent TakEnd()
            End Try
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Reads the shared error field that RestartDevice resets to NO_ERROR and then sets
                ' to the step that failed.
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If (m_Fault Is Nothing) Then
                    ' A single space, not an empty string, is returned when no fault has been
                    ' recorded.
                    Return " "
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If (Not m_Fault Is Nothing) Then
                    ' The fault code is held as text and converted with CInt, so a non-numeric
                    ' code raises an exception here.
                    Return CInt(m_Fault.faultcode)
                Else
                    ' -1 marks that no fault was recorded.
                    Return -1
                End If
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    ' An empty name means no logger exists for this sequence.
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(ByVal Percent As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get

            Set(ByVal value As Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' 進捗ダイアログ一時停止を要求するイベント
        ''' </summary>
        ''' <param name="[Resume]"></param>
        Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' スレッド終了を通知するイベント
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        '''     Behavior Overview
        '''         再起動を実行する。
        '''     
        '''     Argument
        '''         _Device : デバイス情報
        '''         m_DeviceManagementInfo : 接続情報  
        '''     
        '''     Return Value
        '''         True : 再起動成功
        '''         False : 再起動失敗
        '''         
        ''' </summary>
        Public Function RestartDevice(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            '//=========================================================================
            '// Local Value            
            Dim m_ConnectFlag As Boolean
            ' Each flag records a step that completed, so the Finally block undoes only the steps
            ' that actually took effect.
            Dim m_LoginFlag As Boolean
            Dim m_EnterDeviceLock As Boolean
            Dim m_IsSuccessed As Boolean
            Dim m_GetAuditLogStatus As EAuditLogStatus
            '//=========================================================================
            '// Set Information
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy()
            ' Snapshots of the device's DeviceDataB01 and DeviceData are kept as the before and
            ' after data for the inherited calls.
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()
            ' Reset so that the Finally block can tell whether a failing step recorded an error
            ' code.
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            ' The parameter shares the field's name; this assignment makes the argument the
            ' connection info used for the rest of the sequence.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            '// Initialize Object
            m_ConnectFlag = False : m_LoginFlag = False : m_EnterDeviceLock = False : m_IsSuccessed = False
            '// 実行
            Try
                '// Connect
                If Not Connect(m_DeviceManagementInfo) Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONNECT

                    m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                End If
                ' From here on a failure still exits through Finally, but no disconnect step is
                ' performed there.
                m_ConnectFlag = True

                'Login
                If Not Login() Then
                    LastError = CSdkSequence.ESDKLIBERROR.LOGIN

                    m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                End If
                m_LoginFlag = True

                ' An optional pause after login, skipped when the constant is zero; the same pause
                ' separates the cleanup steps below.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '// Enter Device Lock
                If Not EnterDeviceLock() Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                    m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                End If
                m_EnterDeviceLock = True

                'Get Audit Log Full Status
                If Not GetAuditLogStatus(m_GetAuditLogStatus) Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                Else
                    ' Statuses other than Full and NearFull fall through and the restart proceeds
                    ' without any dialog.
                    Select Case m_GetAuditLogStatus
                        ' When the log is full the restart is refused with GET_SUPPORTFUNCTION.
                        Case EAuditLogStatus.Full
                            Dim dialog As CMessageBox = New CMessageBox
                            ' The progress dialog is paused and the parent disabled while the
                            ' modal message is shown, then both are restored.
                            progressSuspend()
                            dialog.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                            progressResume()
                            LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION

                            m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                        ' A near-full log only warns; answering Yes continues the restart, and No
                        ' ends it as a user cancel.
                        Case EAuditLogStatus.NearFull
                            Dim dialog As CMessageBox = New CMessageBox

                            progressSuspend()
                            Dim dialogReault As Windows.Forms.DialogResult
                            dialogReault = dialog.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL")

                            If dialogReault = Windows.Forms.DialogResult.No Then
                                progressResume()

                                LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL

                                m_IsSuccessed = False
                                GoTo CATCH_TO_FINALLY
                            End If

                            progressResume()
                    End Select
                End If

                'Delegate設定
                Dim myType As Type = Me.GetType()
                ' The NowExcutingStatus event is looked up on the runtime type and given a
                ' delegate to the public OnNextDevice through its add accessor, so each status it
                ' reports is re-raised as NextDevice.
                Dim ev As Reflection.EventInfo = myType.GetEvent("NowExcutingStatus")
                Dim handlerType As Type = ev.EventHandlerType
                Dim mi As Reflection.MethodInfo = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
                Dim newDlg As [Delegate] = [Delegate].CreateDelegate(handlerType, Me, mi)
                Dim memAdd As Reflection.MethodInfo = ev.GetAddMethod()
                Dim addParameter As Object() = New Object() {newDlg}

                'イベント設定
                memAdd.Invoke(Me, addParameter)

                ' A failure here leaves LastError as it was after the earlier steps, which is
                ' normally NO_ERROR, unless RestartDeviceMessage sets it itself.
                If Not Me.RestartDeviceMessage() Then
                    m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
                End If
                m_IsSuccessed = True
            Catch ex As Exception
                ' An exception is treated like any failed step; the jump still passes through
                ' Finally first.
                m_IsSuccessed = False : GoTo CATCH_TO_FINALLY
            Finally
                ' An empty status clears the current-step text shown by listeners before cleanup
                ' starts.
                RaiseEvent NextDevice("")
                Try
                    ' Cleanup runs only on failure and in reverse order of acquisition: the lock
                    ' is released, then the session is logged out, then the logger is closed. The
                    ' steps are spaced by the same wait used after login.
                    If Not m_IsSuccessed Then
                        '// Error Get
                        If (LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR) Then
                            ' Fault details are fetched only when a step recorded an error code,
                            ' so an exception or a message failure with NO_ERROR leaves m_Fault as
                            ' it was.
                            Me.GetLastOpenApiError()
                        End If
                        '// Progress
                        RaiseEvent NextProgress(100)
                        '// Device Lock Exit
                        If m_EnterDeviceLock Then Me.ExitDeviceLock()

                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If
                        '// Logout
                        If m_LoginFlag Then Me.Logout()
                        If AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If
                        If Not myLogger Is Nothing Then myLogger.Close()
                    End If
                    '// Memory GC
                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
' Every GoTo lands here after Finally has run, and the normal path reaches it as well, so this is
' the function's single return.
CATCH_TO_FINALLY:
            Return m_IsSuccessed
        End Function

        Private Sub progressSuspend()
            ' False asks listeners to pause the progress display; the parent is disabled
            ' afterwards so no input reaches it while the dialog is open.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub


        Private Sub progressResume()
            ' Mirror of progressSuspend, done in reverse order: the parent is re-enabled first and
            ' then progress resumes with True.
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' 処理中イベント
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' 処理中イベント
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            ' This is the target of the delegate built by reflection in RestartDevice, so it must
            ' stay public and keep its one String parameter to match the event's handler type.
            RaiseEvent NextDevice(sStatus)
        End Sub


#End Region

    End Class

End Namespace
