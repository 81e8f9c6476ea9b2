' Runs a device restart as one executable task. Execute takes the device's Copy() as the result
' device, calls RestartDevice, and raises TaskEnd however that ends. RestartDevice connects, logs
' in, takes the device lock and reads the audit log status: Full stops the run, and NearFull asks
' the user whether to go on. It then links the NowExcutingStatus event to OnNextDevice so status
' is passed on as NextDevice, and sends the restart message. On success the session is left open;
' on any failure the Finally block unlocks, logs out and closes the logger, so Parent must be set
' before any dialog can show.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility
Namespace SdkLibV69.ComSequence
    Public Class CDeviceRestartSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Set by Execute from the target's Copy() before the restart runs, and read back through
        ''' Device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' Defaults to E_Public; outside code can only change it through the write-only
        ''' BoxDeleteOption.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Holds the last RestartDevice result; it stays False if an exception is thrown before the
        ''' assignment in Execute.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        Private m_Parent As Form

        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Private, but it is still raised to handlers attached through IComExecutable.TakEnd.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
           ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            ' Keeps the result of Copy() as m_targetDevice, which both Execute and RestartDevice
            ' read from.
            m_targetDevice = _TargetDevice.Copy()
        End Sub

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        '2009/06/08 ADD START
        '************************************************************************************************
        '
        '	機能: 情報登録 DeviceManagementInfo の設定
        '
        '	返り値:なし
        '
        '	機能説明:
        '
        '	備考:
        '************************************************************************************************
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
        '2009/06/08 ADD END
        Public Sub Execute() Implements IComExecutable.Execute

            Try
                ' Lets the UI handle pending messages before the blocking sequence starts.
                System.Windows.Forms.Application.DoEvents()

                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                m_ResultDevice = m_targetDevice.Copy()
                ' The management info passed here is whatever was last set through
                ' DeviceManagementInfo.
                m_ExecuteResult = RestartDevice(m_targetDevice, m_DeviceManagementInfo)

                If Not m_ExecuteResult Then Exit Sub

            Catch ex As Exception


            Finally
                ' Raised after success, after failure and after a swallowed exception alike, so
                ' listeners always learn the task ended.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR _
            Implements IComExecutable.LastErrorInfo
            Get
                Return LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                LastError = value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String _
            Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' With no fault recorded, this returns a single space rather than an empty string.
                If m_Fault Is Nothing Then
                    Return " "
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If Not m_Fault Is Nothing Then
                    ' The fault code is kept as a string and converted with CInt; -1 means no
                    ' fault is recorded.
                    Return CInt(m_Fault.faultcode)
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Gives an empty string when no logger was created.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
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

        Public Function RestartDevice(ByVal _Device As CDevice, _
        ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' The before and after data are taken from m_targetDevice, not from the _Device
            ' parameter.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            ' Reset so that the check in Finally sees only errors from this run.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            '2009/06/08 ADD START
            m_DeviceManagementInfo = m_DeviceManagementInfo
            '2009/06/08 ADD END
            Dim bConnectFlag As Boolean = False
            ' These flags record how far the sequence got, so Finally undoes only the steps that
            ' actually succeeded.
            Dim DeviceLock As Boolean
            DeviceLock = False
            Dim bLoginFlag As Boolean = False
            Dim bComplete As Boolean = False

            Try

                If Me.Connect(m_DeviceManagementInfo) = False Then
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                bConnectFlag = True

                'Login
                If Me.Login() = False Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                bLoginFlag = True

                ' The wait is in milliseconds; a value of 0 skips the sleep entirely.
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If


                'Lock
                If Me.EnterDeviceLock() = False Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                DeviceLock = True

                '機器の現在のログ状態を取得
                Dim nowLogStatus As EAuditLogStatus
                ' A failed status read is reported as GET_SUPPORTFUNCTION, and no restart is
                ' attempted.
                If Not GetAuditLogStatus(nowLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                '機器の現在のログ状態がフルならエラーとする
                If nowLogStatus = EAuditLogStatus.Full Then
                    Dim msgBox As New CMessageBox
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                '機器の現在のログ状態がニアフルなら問い合わせ
                If nowLogStatus = EAuditLogStatus.NearFull Then
                    Dim msgBox As New CMessageBox
                    progressSuspend()
                    '続行確認ダイアログを表示
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    '元の画面に戻す
                    progressResume()
                End If

                '機器ステータスがIDLE以外になったのを通知する
                Dim sType As [Type] = Me.GetType()
                Dim sEventInfo As System.Reflection.EventInfo
                sEventInfo = sType.GetEvent("NowExcutingStatus")
                Dim sHandlerType As Type = sEventInfo.EventHandlerType
                Dim sEventMethodInfo As System.Reflection.MethodInfo = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
                Dim sDelegate As [Delegate] = [Delegate].CreateDelegate(sHandlerType, Me, sEventMethodInfo)
                Dim sAddHandlerMethodInfo As System.Reflection.MethodInfo = sEventInfo.GetAddMethod()
                Dim sParameters As Object() = New Object(0) {sDelegate}
                sAddHandlerMethodInfo.Invoke(Me, sParameters)

                '再起動メッセージを実行
                If Me.RestartDeviceMessage() = False Then
                    Return False
                End If

                ' Marking completion makes Finally skip the cleanup, so the lock and login stay as
                ' they are after a successful restart.
                bComplete = True
                Return True

            Catch ex As Exception

            Finally

                ' Raised on every path with an empty status, to clear any status that was shown.
                RaiseEvent NextDevice("")

                Try
                    ' Cleanup runs in reverse order of setup: unlock, wait, log out, wait, then
                    ' close the logger.
                    If Not bComplete Then
                        If Not Me.LastError = ESDKLIBERROR.NO_ERROR Then
                            Me.GetLastOpenApiError()
                        End If
                        ' On failure, progress is pushed to 100 so the progress display can
                        ' finish.
                        RaiseEvent NextProgress(100)
                        If DeviceLock Then Me.ExitDeviceLock()
                        If Me.AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                        End If
                        If bLoginFlag Then Me.Logout()
                        If Me.AFTER_LOGIN_WAIT <> 0 Then
                            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                        End If
                        If Not Me.myLogger Is Nothing Then
                            Me.myLogger.Close()
                        End If
                    End If

                    ' Runs on every path; any exception thrown during cleanup is swallowed by the
                    ' inner Catch.
                    GC.Collect()
                Catch ex1 As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' PauseProgress(False) is raised first, then the parent form is disabled while a dialog is
        ''' open; this needs m_Parent to be set.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        ''' <summary>
        ''' Undoes progressSuspend in mirror order: the form is enabled again before progress is
        ''' resumed.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Must stay Public, because RestartDevice finds it with GetMethod by name, which by
        ''' default searches only public methods.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

    End Class
End Namespace
