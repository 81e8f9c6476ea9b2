' Restarts a single device as a command sequence. The constructor stores a copy of the target
' device and the crypto key, and Execute copies that device into the result and calls
' RestartDevice. RestartDevice connects, logs in, takes the device lock and checks the audit log
' status before sending the restart through RestartDeviceMessage. If it fails, it undoes only the
' steps that succeeded. Errors are exposed through LastErrorInfo and the fault-backed properties,
' while TaskEnd, NextProgress, PauseProgress and NextDevice report completion, progress and the
' current step to the caller.
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV74.ComSequence

Public Class CDeviceRestartSequence
    Inherits CSdkSequence
    Implements IComExecutable

    ''' <summary>
    ''' Holds the copy taken in Execute and is what Device returns; a caller can also replace it
    ''' through the Device setter.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    ''' <summary>
    ''' Defaults to E_Public and can only be changed through the write-only BoxDeleteOption; no
    ''' shown code reads it.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    ''' <summary>
    ''' Stays False unless RestartDevice returns True, so an exception inside Execute leaves
    ''' ExecuteResult False.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form

    ''' <summary>
    ''' Raised from the Finally block of Execute, so the caller is signalled after success, failure
    ''' or an exception alike.
    ''' </summary>
    Private Event TaskEnd() Implements IComExecutable.TakEnd

    '*******************************************************************************
    '　機能：コンストラクタ
    '　引数：Arg1 - I - デバイス情報
    '　　　：Arg2 - I - ログフォルダ
    '　　　：Arg3 - I - データフォルダ
    '　　　：Arg4 - I - 暗号キー
    '　戻値：なし
    '*******************************************************************************
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        ' Works on a copy, so later edits to the caller's device object do not change what this
        ' sequence restarts.
        m_targetDevice = _TargetDevice.Copy()
    End Sub

    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ' Property追加対応
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Sub Execute() Implements IComExecutable.Execute
        Try
            ' Lets pending window messages run before the blocking connect and login work starts.
            Application.DoEvents()
            '引数が無効ならスキップ
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            '最新の機器情報取得
            m_ResultDevice = m_targetDevice.Copy()

            '機器再起動
            m_ExecuteResult = RestartDevice(m_targetDevice, m_DeviceManagementInfo)

            Return
        Catch ex As Exception
            Return
        Finally
            ' TaskEnd is the caller's only completion signal; ExecuteResult and Device are ready
            ' once it fires.
            RaiseEvent TaskEnd()
        End Try
    End Sub

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>エラー情報</summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            LastError = value
        End Set
    End Property
    ''' <summary>OpenAPIエラー情報</summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' With no fault recorded, the getter returns a single space rather than the fault
            ' text.
            If m_Fault Is Nothing Then
                Return " "
            End If
            Return m_Fault.faultstring
        End Get
        Set(ByVal value As String)
            m_Fault.faultstring = value
        End Set
    End Property
    ''' <summary>OpenAPIエラー情報</summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            If m_Fault IsNot Nothing Then
                ' The fault code is stored as text and converted with CInt; -1 means no fault has
                ' been recorded.
                Return CInt(m_Fault.faultcode)
            End If
            Return -1
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>ログファイル名</summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' In the code shown, this is raised only with 100, from the failure path of RestartDevice.
    ''' </summary>
    Public Event NextProgress(ByVal fProgressRate As Double) Implements IComExecutable.NextProgress

    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property

    Public Event PauseProgress(ByVal sStatus As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' 機器再起動処理
    ''' </summary>
    ''' <param name="_Device">対象デバイスデータ</param>
    Public Function RestartDevice(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' 初期処理 (複写)
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        ' VLAN対応
        m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB01VLAN.Copy()
        m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy()

        ' Resets the error first, so a value left from an earlier run cannot make the Finally
        ' block fetch OpenAPI error details.
        LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        m_DeviceManagementInfo = m_DeviceManagementInfo

        '取得処理フラグ
        Dim bConnected As Boolean = False
        ' These flags record how far the sequence got, so the Finally block releases the lock and
        ' logs out only for stages that actually succeeded.
        Dim bLoginSuccess As Boolean = False
        Dim bDeviceLock As Boolean = False
        Dim bExcuteOK As Boolean = False
        Dim lStatus As EAuditLogStatus

        Try
            ' Each stage that fails sets its own LastError value and returns False; the cleanup
            ' happens in Finally.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT

                Return False
            End If
            bConnected = True
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            bLoginSuccess = True

            ' AFTER_LOGIN_WAIT serves both as the condition and as the sleep length in
            ' milliseconds, so zero skips the pause.
            If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If
            bDeviceLock = True

            Dim flag = GetAuditLogStatus(lStatus)

            If Not flag Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log aborts with an error dialog. A near-full log asks Yes or No while
            ' the parent form is disabled and progress is paused, and No ends with USER_CANCEL.
            ' Any other status continues without a prompt.
            If EAuditLogStatus.Full = lStatus Then
                Dim mess As New CMessageBox()

                progressResume()

                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            ElseIf EAuditLogStatus.NearFull = lStatus Then
                Dim mess As New CMessageBox()

                progressSuspend()

                If DialogResult.No = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") Then

                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                progressResume()
            End If

            ' 追加　現在の処理をOutput
            Dim tempEventDelegate = Me.GetType().GetEvent("NowExcutingStatus")
            'Get the type of delegate.
            Dim delegateInstanceType As Type = tempEventDelegate.EventHandlerType
            'Get the event handler from the specified class.
            'Use this handler to call your method in other class.
            Dim ev As System.Reflection.MethodInfo = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
            ' Uses reflection to bind OnNextDevice to the NowExcutingStatus event on this object's
            ' type, so each status raised there is passed on to the caller as NextDevice.
            Dim d As [Delegate] = [Delegate].CreateDelegate(delegateInstanceType, Me, ev)
            'Register this class to listen the event in other class.
            tempEventDelegate.GetAddMethod().Invoke(Me, {d})


            ' 再起動処理
            If Not RestartDeviceMessage() Then
                Return False
            End If
            ' 再起動成功
            bExcuteOK = True

            ' After a successful restart the Finally block skips cleanup, so the device lock, the
            ' login session and the logger are left as they are.
            Return True

        Catch ex As Exception
            ' An exception returns False with LastError as it stood at that moment; the Finally
            ' block still runs.
            Return False
        Finally
            ' 追加　現在の処理をOutput
            RaiseEvent NextDevice("")

            ' Exceptions during cleanup are swallowed, so the value already being returned is not
            ' replaced by a cleanup error.
            Try
                If Not bExcuteOK Then
                    ' Fetches OpenAPI error details only when a stage recorded an error, which
                    ' fills what LastOpenAPIErrorDetail and LastSdkErrorInfo read.
                    If LastError <> 0 Then
                        GetLastOpenApiError()
                    End If
                    ' On failure the caller's progress is pushed straight to 100, since no further
                    ' steps will report.
                    RaiseEvent NextProgress(100)
                    If bDeviceLock Then
                        ExitDeviceLock()
                    End If
                    If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    If bLoginSuccess Then
                        Logout()
                    End If

                    If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    If Not myLogger Is Nothing Then
                        myLogger.Close()
                    End If
                End If
                ' A full garbage collection runs at the end of every call, on success as well as
                ' failure.
                GC.Collect()
            Catch ex As Exception
            End Try
        End Try
    End Function

    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        ' Suspend pauses progress before disabling the form; progressResume reverses these two
        ' steps in the opposite order.
        m_Parent.Enabled = False
    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Must stay Public and keep this name and signature, because RestartDevice finds it through
    ''' GetMethod to build its delegate.
    ''' </summary>
    Public Sub OnNextDevice(sStatus As String)
        '次の機器処理開始イベント発生
        RaiseEvent NextDevice(sStatus)
    End Sub
End Class
End Namespace
