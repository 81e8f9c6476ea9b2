' Restarts one device through the SDK as a sequence driven through IComExecutable: the caller sets
' Parent and DeviceManagementInfo, calls Execute, then reads ExecuteResult and the error
' properties. Execute copies the constructor's device into the result device and calls
' RestartDevice. RestartDevice connects, logs in, takes the administrator lock, checks the audit
' log and sends the restart message. Progress, pause and status events are raised to the caller,
' and TaskEnd is raised when Execute ends. Connection, lock, fault and logger state comes from the
' base class and is shared with these steps.
Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Api

Namespace SdkLibV613.ComSequence

    Public Class CDeviceRestartSequence

        Inherits CSdkSequence

        Implements IComExecutable

        ''' <summary>
        ''' Filled with a copy of the target at the start of Execute and exposed through Device, so
        ''' it stays Nothing until Execute runs.
        ''' </summary>
        Private m_ResultDevice As DataObjectV613.CDevice

        Private m_CryptoKey As String '暗号化鍵保持

        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Write-only, so callers can set the option but cannot read it back.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        'コンストラクタ  ***************************************************************

        Public Sub New(ByVal _TargetDevice As DataObjectV613.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)

            ' The base class receives the log and data folders.
            MyBase.New(_LogFolder, _DataFolder)

            Me.m_CryptoKey = _CryptoKey

            'コンストラクタ引数で与えられた機器情報のコピーを保持する
            Me.m_targetDevice = _TargetDevice.Copy
        End Sub

        Public Property Device() As DataObjectV613.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV613.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Sub Execute() Implements IComExecutable.Execute

            Try
                ' Lets pending window messages run before the blocking device work starts.
                System.Windows.Forms.Application.DoEvents()

                ' With no target the result is set False. The Copy below then throws, the Catch
                ' swallows the exception and the result stays False.
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                Me.m_ResultDevice = Me.m_targetDevice.Copy

                '機器再起動シーケンスを実行
                m_ExecuteResult = RestartDevice(Me.m_targetDevice, m_DeviceManagementInfo)

            Catch ex As System.Exception

            Finally


                ' Raised in Finally, so TakEnd listeners hear of the end after success, failure or
                ' an exception alike.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        Private m_ExecuteResult As Boolean
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' A single space, not an empty string, is returned when no fault has been
                ' recorded.
                If m_Fault Is Nothing Then Return " "
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                ' The setter writes into m_Fault directly, so a fault object must already exist.
                m_Fault.faultstring = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If m_Fault IsNot Nothing Then
                    Return m_Fault.faultcode
                End If
                ' -1 means no fault has been recorded.
                Return -1
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        ''' <summary>
        ''' ログファイルのファイル名
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty name is returned when no logger has been created.
                If myLogger Is Nothing Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(ByVal milestone As Double) Implements IComExecutable.NextProgress

        Private m_Parent As Windows.Forms.Form
        Public Property Parent() As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal flag As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Private, yet it implements the interface's TakEnd event, so handlers attached through
        ''' the interface still receive it.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' 機器再起動シーケンス
        ''' </summary>
        Public Function RestartDevice(ByVal _Device As DataObjectV613.CDevice, ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            '機器登録時に取得した管理情報をコピー
            MyBase.m_BeforeDeviceData = MyBase.m_targetDevice.DeviceDataB01.Copy
            ' Before-data comes from DeviceDataB01, and after-data from the current DeviceData.
            MyBase.m_AfterDeviceData = MyBase.m_targetDevice.DeviceData.Copy

            ' The error is cleared so that every early Return below leaves exactly the error of
            ' the step that failed.
            LastError = ESDKLIBERROR.NO_ERROR
            m_DeviceManagementInfo = m_DeviceManagementInfo

            '実行に成功したかどうか
            Dim _ExecuteSucceeded As Boolean = False

            ' Set once Login succeeds, which tells the Finally block that a Logout is owed.
            Dim IsPRestoreLocked As Boolean = False

            'DevieceDataをすでに獲得済みその取得のためにデバイスLockを取得しているかどうか
            Dim IsDeviceLocked As Boolean = False
            ' Becomes True only when the restart message succeeds. The Finally block then skips
            ' unlocking, logging out and closing the log.
            Dim LogoutSucceed As Boolean = False

            Try

                '機器とコネクトする------------------------------------------------------------------
                If Me.Connect(m_DeviceManagementInfo) = False Then
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                _ExecuteSucceeded = True

                '機器をログインする------------------------------------------------------------------
                If (Me.Login() = False) Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                IsPRestoreLocked = True

                ' The pause is skipped when AFTER_LOGIN_WAIT holds its type's default value.
                If (Me.AFTER_LOGIN_WAIT <> Nothing) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                '管理者ロック------------------------------------------------------------------------
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                IsDeviceLocked = True
                ' Starts at the enum's default and is filled by GetAuditLogStatus through the
                ' ByRef argument.
                Dim AudiLog As EAuditLogStatus = Nothing
                If GetAuditLogStatus(AudiLog) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log always cancels. A nearly full one cancels only if the user
                ' answers No. Both dialogs need m_Parent to be set, because progressSuspend
                ' disables that form.
                If AudiLog = EAuditLogStatus.Full Then
                    Dim mb As New Gui.Utility.CMessageBox
                    progressSuspend()
                    Gui.Utility.CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf AudiLog = EAuditLogStatus.NearFull Then
                    Dim mb As New Gui.Utility.CMessageBox
                    progressSuspend()
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                ' Looks up the NowExcutingStatus event by name on the runtime type and attaches
                ' OnNextDevice to it, so statuses raised during the restart are forwarded as
                ' NextDevice.
                Dim sender As Type = Me.GetType
                Dim senderEventInfo As EventInfo = sender.GetEvent("NowExcutingStatus")
                Dim tDelegate As Type = senderEventInfo.EventHandlerType
                ' GetMethod without binding flags finds only public methods, which is why
                ' OnNextDevice must stay Public.
                Dim methodInfo2 As MethodInfo = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
                'デリゲートオブジェクトをインスタンス化
                Dim del As [Delegate] = [Delegate].CreateDelegate(tDelegate, Me, methodInfo2)

                '関数をデリゲートオブジェクトに追加（ハンドラーを追加）
                Dim methodInfo As MethodInfo = senderEventInfo.GetAddMethod()
                Dim args As Object() = New Object() {del}


                ' Invoking the event's add accessor subscribes the delegate, the same as
                ' AddHandler would.
                methodInfo.Invoke(Me, args)

                '再起動-----------------------------------------------------------------------
                If RestartDeviceMessage() = False Then
                    Return False
                End If
                ' From here the device is restarting, so cleanup through the open session is
                ' skipped.
                LogoutSucceed = True


                'ここまで処理が実行されていたら成功
                Return True

            Catch ex As Exception
            Finally
                ' Always clears the status shown to listeners, whatever the outcome.
                RaiseEvent NextDevice("")
                Try
                    If LogoutSucceed = False Then
                        ' The Open API error detail is fetched only when a step has set an error.
                        If LastError <> ESDKLIBERROR.NO_ERROR Then GetLastOpenApiError()
                        RaiseEvent NextProgress(100)
                        ' Undoes the steps in reverse order: the lock is released before logout,
                        ' with the configured wait between each step.
                        If IsDeviceLocked = True Then ExitDeviceLock()
                        If AFTER_LOGIN_WAIT <> Nothing Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        If IsPRestoreLocked = True Then Logout()
                        If AFTER_LOGIN_WAIT <> Nothing Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                        If Me.myLogger IsNot Nothing Then Me.myLogger.Close()
                    End If
                    ' Any exception during cleanup is swallowed so that cleanup cannot replace the
                    ' function's result.
                    GC.Collect()
                Catch ex As System.Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Pauses the progress display, then disables the parent form while a dialog is shown.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' Re-enables the form before resuming progress, the reverse of progressSuspend.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Target of the delegate created through reflection in RestartDevice. It forwards each
        ''' status unchanged.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

    End Class


End Namespace
