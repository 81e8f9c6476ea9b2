' Runs a remote restart of one device as a background task for the IComExecutable host. Execute
' copies the target into the result device, calls RestartDevice, and raises the task-end event on
' every path. RestartDevice runs the base sequence's steps in a fixed order: connect, login,
' device lock, audit-log check, then the restart message. Each failed step sets LastError and
' returns False. If the restart message was not reached, the Finally block undoes only the steps
' its flags show succeeded. The form in Parent is disabled and re-enabled around audit-log
' dialogs, and progress listeners are paused through PauseProgress.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports System.Windows.Forms
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Xml.Serialization

Namespace SdkLibV67.ComSequence
    Public Class CDeviceRestartSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "メンバー変数"
        ''' <summary>
        ''' Set at the start of Execute and exposed through Device; stays Nothing until Execute
        ''' runs.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' Defaults to E_Public and can only be changed through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Stays False unless RestartDevice returns True; read back through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form whose Enabled flag progressSuspend and progressResume toggle, so it must be set
        ''' before a path that can show an audit-log dialog.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="_TargetDevice">回収対象機器</param>
        ''' <param name="_LogFolder">ログフォルダパス</param>
        ''' <param name="_DataFolder">複合機情報保存パス</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The log and data folders go to the base sequence; the stored target is what Copy()
            ' returns rather than the caller's reference.
            MyBase.New(_LogFolder, _DataFolder)

            '暗号化キー
            m_CryptoKey = _CryptoKey

            '対象機器
            m_targetDevice = _TargetDevice.Copy()
        End Sub
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 共有削除オプション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds the copy taken before the restart, not device data read back afterwards.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property
        Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
#End Region

#Region "Execute"
        ''' <summary>
        ''' 処理実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' DoEvents lets pending window messages run before the blocking device work.
            ' Exceptions are swallowed here, so callers learn the outcome only from ExecuteResult
            ' and LastErrorInfo. The Finally raises TaskEnd on success, failure and exception
            ' alike.
            Try
                '制御を返す
                Application.DoEvents()

                If IsNothing(m_targetDevice) Then
                    m_ExecuteResult = False
                End If

                '処理の関係上、ここでコピーしておく()
                m_ResultDevice = m_targetDevice.Copy()

                '回収
                m_ExecuteResult = RestartDevice(m_targetDevice, m_DeviceManagementInfo)

                '完了
                If m_ExecuteResult Then
                End If
            Catch ex As Exception
                'DO NOTHING
            Finally
                '完了イベント
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' 処理結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 最後に発生したエラー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したOpenAPIエラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' With no fault recorded the getter returns a single space rather than reading the
                ' fault.
                If IsNothing(m_Fault) Then Return " "
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                ' The setter writes into the existing fault object, so m_Fault must not be Nothing
                ' when assigning.
                m_Fault.faultstring = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したSDKエラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' -1 means no fault is recorded; otherwise the stored fault code text goes through
                ' CInt, which throws if it is not numeric.
                If IsNothing(m_Fault) Then Return -1
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                ' The number is stored back as text with CStr, the form the getter parses.
                m_Fault.faultcode = CStr(value)
            End Set
        End Property


        ''' <summary>
        ''' エディタからログファイルパスを読み取る
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string is returned when no logger exists.
                If IsNothing(myLogger) Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False by progressSuspend and with True by progressResume.
        ''' </summary>
        Public Event PauseProgress(ByVal statu As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Private and raised only from Execute's Finally; the host subscribes through the
        ''' IComExecutable.TakEnd member.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd
#End Region


#Region "定数"
#End Region


#Region "機器回収"
        ''' <summary>
        ''' Returns True only if every step up to and including RestartDeviceMessage succeeds. A
        ''' failed step records which one in LastError (CONNECT, LOGIN, DEVICE_LOCK,
        ''' GET_SUPPORTFUNCTION or USER_CANCEL). A False from RestartDeviceMessage or an exception
        ''' leaves whatever LastError those set. The second parameter shares its name with the field
        ''' and hides it.
        ''' </summary>
        Public Function RestartDevice(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' データ退避
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            ' Before and after snapshots are taken from the m_targetDevice field, not from the
            ' _Device parameter: B01 data becomes the before image and DeviceData the after image.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            ' Reset first so the Finally block can tell whether any step recorded an error before
            ' asking the device for error details.
            LastError = ESDKLIBERROR.NO_ERROR
            ' Me. is required to reach the field, because the parameter of the same name hides it.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            ' These flags record which steps succeeded so that cleanup undoes only those.
            ' dataArrived marks full success, and with it True the cleanup is skipped entirely.
            Dim OpenAPIConnectFlag As Boolean = False
            Dim OpenDeviceLockFlag As Boolean
            Dim LogoutFlag As Boolean = False
            OpenDeviceLockFlag = False
            Dim dataArrived As Boolean = False

            Dim BERASE_LOGStatus As EAuditLogStatus
            Try
                '*****Connect*****
                If Me.Connect(m_DeviceManagementInfo) = False Then
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                OpenAPIConnectFlag = True


                '*****Login*****
                If Me.Login() = False Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                LogoutFlag = True

                ' Optional pause after login; a zero wait disables it, and the same wait is
                ' repeated in cleanup after unlock and after logout.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                '*****\Login*****

                '*****Device Lock*****
                If Me.EnterDeviceLock() = False Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                OpenDeviceLockFlag = True

                ' A failed audit-log status query is reported as GET_SUPPORTFUNCTION.
                If Me.GetAuditLogStatus(BERASE_LOGStatus) = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log gives the user no choice: an error is shown and the restart
                ' stops as USER_CANCEL.
                If BERASE_LOGStatus = EAuditLogStatus.Full Then
                    ' 777 Update for support multi-language: 20130709, start
                    Dim msgbox As New DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility.CMessageBox
                    ' Progress is resumed and the parent form enabled before the blocking error
                    ' dialog opens.
                    progressResume()
                    DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    ' 777 Update for support multi-language: 20130709, end
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf BERASE_LOGStatus = EAuditLogStatus.NearFull Then
                    ' 777 Update for support multi-language: 20130709, start
                    Dim msgbox As New DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility.CMessageBox
                    ' For a nearly full log the parent is disabled and progress paused while the
                    ' Yes/No warning is open. No resumes and stops as USER_CANCEL; Yes resumes and
                    ' continues to the restart.
                    progressSuspend()
                    Dim dr As DialogResult = DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If dr = DialogResult.No Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' 777 Update for support multi-language: 20130709, end
                    progressResume()
                End If

                ' From here, status messages raised during the restart are forwarded to NextDevice
                ' listeners through OnNextDevice.
                AddHandler Me.NowExcutingStatus, AddressOf OnNextDevice

                If Me.RestartDeviceMessage() = False Then
                    Return False
                End If
                ' Set only after the restart message succeeds; with it True the Finally block
                ' skips error lookup, progress completion, unlock, logout and logger close.
                dataArrived = True

                Return True
            Catch ex As Exception
            Finally
                ' An empty status is sent on every exit path, success or failure.
                RaiseEvent NextDevice("")

                ' Cleanup has its own Try so that a failure while unlocking or logging out cannot
                ' escape the function; the return value already chosen stands.
                Try
                    If dataArrived = False Then
                        ' Get last BERASE Error If LastError not NO_ERROR
                        If LastError <> ESDKLIBERROR.NO_ERROR Then
                            ' Error details are requested only when a step set LastError, so an
                            ' exception with LastError still NO_ERROR does not trigger the lookup.
                            GetLastOpenApiError()
                        End If
                        ' Progress is driven to 100 so the host's indicator completes even when
                        ' the restart failed.
                        RaiseEvent NextProgress(100)
                        ' Unlock comes before logout, the reverse of the order in which they were
                        ' acquired.
                        If OpenDeviceLockFlag = True Then Me.ExitDeviceLock()
                        If AFTER_LOGIN_WAIT <> 0 Then
                            Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If
                        If LogoutFlag Then Me.Logout()
                        If AFTER_LOGIN_WAIT <> 0 Then
                            Thread.Sleep(AFTER_LOGIN_WAIT)
                        End If
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    End If

                    ' Runs on every path, success included.
                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
        End Function

#End Region
#Region "Private Method"

#Region "Progress"
        ''' <summary>
        ''' Pauses progress listeners first, then disables the parent form; m_Parent must not be
        ''' Nothing here.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False ' upd 20121116 fix BugTracker
        End Sub
        ''' <summary>
        ''' Reverses progressSuspend in the opposite order: enable the form first, then let progress
        ''' continue.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Enabled = True ' upd 20121116 fix BugTracker
            RaiseEvent PauseProgress(True)
        End Sub
#End Region

#End Region


#Region "NowExcutingStatusEvent"
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Attached in RestartDevice; re-raises each status string as this class's NextDevice
        ''' event.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub
#End Region

    End Class
End Namespace
