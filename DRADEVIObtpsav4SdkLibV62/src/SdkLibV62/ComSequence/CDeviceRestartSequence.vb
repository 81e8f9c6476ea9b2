' Restarts one device through a fixed sequence driven by Execute. RestartDevice connects, logs in,
' takes the device lock, checks the audit log status and then calls RestartDeviceMessage. Execute
' stores the target's Copy() as the result device, calls RestartDevice and always raises TaskEnd.
' RestartDevice keeps local flags recording how far it got, so on failure its Finally block
' releases only the lock and login that were actually taken. Progress and status reach the caller
' as events: PauseProgress and the Parent form's Enabled state change together around dialogs, and
' each NowExcutingStatus raised on this instance is passed on as NextDevice through OnNextDevice.
Option Explicit On 


Imports System
Imports System.Threading
Imports System.Security.Cryptography

Imports System.Reflection
Imports System.Management
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D


Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.Utility


Namespace SdkLibV62.ComSequence


Public Class CDeviceRestartSequence
	Inherits CSdkSequence
	Implements IComExecutable

	''' <summary>
	''' Holds what Device returns; Execute fills it from the target's Copy() before the restart
	''' runs, so it stays Nothing until Execute runs unless a caller sets Device.
	''' </summary>
	Private m_ResultDevice As bt.psa.v4.DataObjectV62.CDevice
	Private m_CryptoKey As String				'Login/Logout暗号化用KEY

	
	' ユーザーボックスの削除オプション
	Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ' 実行結果
    Private m_ExecuteResult As Boolean


	Public Sub New( _
		ByVal _TargetDevice As bt.psa.v4.DataObjectV62.CDevice, _
		ByVal _LogFolder As String, _
		ByVal _DataFolder As String, _
		ByVal _CryptoKey As String _
		)
		MyBase.New(_LogFolder, _DataFolder)
		m_CryptoKey = _CryptoKey
		' The target is kept as the result of its Copy(); a Nothing target throws here, before any
		' sequence step can start.
		m_targetDevice = _TargetDevice.Copy()
	End Sub

	Public WriteOnly Property BoxDeleteOption() As DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CSdkSequence.EUserBoxDeleteOption
		Set(ByVal value As DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CSdkSequence.EUserBoxDeleteOption)
			Me.myBoxDeleteOption = value
		End Set
	End Property

	Public Property Device() As bt.psa.v4.DataObjectV62.CDevice Implements IComExecutable.Device
		Get
			Return m_ResultDevice
		End Get
		Set(ByVal value As bt.psa.v4.DataObjectV62.CDevice)
			m_ResultDevice = value
		End Set
	End Property

	''' <summary>
	''' bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
	''' </summary>
	Public Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
		Get
			Return m_DeviceManagementInfo
		End Get
		Set(ByVal value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
			m_DeviceManagementInfo = value
		End Set
	End Property

	''' <summary>
	''' Reports only through ExecuteResult and the events. Any exception is swallowed, which leaves
	''' ExecuteResult at its previous value, and TaskEnd is raised from Finally on every path.
	''' </summary>
	Public Sub Execute() Implements IComExecutable.Execute

		Try
			' Lets the UI message loop handle pending messages before the sequence below holds
			' this thread through its sleeps and dialogs.
			Application.DoEvents()

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

			m_ResultDevice = m_targetDevice.Copy()

            ' RestartDevice works on m_targetDevice itself, not on the copy held in
            ' m_ResultDevice.
            m_ExecuteResult = RestartDevice(m_targetDevice, m_DeviceManagementInfo)

            If m_ExecuteResult Then
            Else
            End If


		Catch ex As Exception
			' nop
		Finally
            RaiseEvent TaskEnd()
		End Try
	End Sub

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

	Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
		Get
			Return m_LastError
		End Get
		Set(ByVal value As CSdkSequence.ESDKLIBERROR)
			m_LastError = value
		End Set
	End Property

	Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
		Get
			'デフォルトはスペースを返しておく。
			'faultstringがnothingの場合はスペースを返す。
			If m_Fault Is Nothing Then
				Return " "
			Else
				Return m_Fault.faultstring
			End If
		End Get
		Set(ByVal value As String)
			m_Fault.faultstring = value
		End Set
	End Property

	''' <summary>
	''' faultcodeの値を返します。
	''' </summary>
	Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
		Get
			'Settingがあった場合は内容を返す
			If Not m_Fault Is Nothing Then
				' CInt converts the stored faultcode string, so a code that is not numeric throws
				' InvalidCastException to the caller.
				Return CInt(m_Fault.faultcode)
			End If
			' -1 is returned when no fault has been recorded.
			Return -1
		End Get
		Set(ByVal value As Integer)
			'Settingがあればセットする
			m_Fault.faultcode = CStr(value)
		End Set
	End Property

	''' <summary>
	''' ログファイル名
	''' </summary>
	Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
		Get
			' Returns an empty string rather than Nothing when no logger exists.
			If myLogger Is Nothing Then
				Return ""
			Else
				Return myLogger.FileName
			End If
		End Get
	End Property


    Public Event NextProgress(ByVal NowPersent As Double) Implements IComExecutable.NextProgress

    Private m_Parent As Form
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            Me.m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' プログレスバーの一時中止、再開
    ''' </summary>
    Public Event PauseProgress(ByVal isEnabled As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' Raised only from Execute's Finally, so listeners learn that the task is over on success,
    ''' failure and exception alike.
    ''' </summary>
    Private Event TaskEnd() Implements IComExecutable.TakEnd

	''' <summary>
	''' Runs the device steps in order, each one gated on the one before; a failing step sets
	''' LastError to its own code and the method returns False. For example, if Login fails,
	''' lOpeLoginDevice and lOpeLockDevice stay False, so Finally fetches the open API error, raises
	''' NextProgress(100), skips ExitDeviceLock and Logout, and closes the logger.
	''' </summary>
	Public Function RestartDevice( _
			ByVal _Device As bt.psa.v4.DataObjectV62.CDevice, _
			ByVal m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

		' These copies run before the Try, so a failure here skips this method's cleanup and is
		' caught only by Execute.
		m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

		' Reset so that the Catch below can tell a known step failure from an unexpected
		' exception.
		LastError = ESDKLIBERROR.NO_ERROR

		m_DeviceManagementInfo = m_DeviceManagementInfo

		' Each flag is set right after its step succeeds; Finally reads them to decide which of
		' the lock and the login to release.
		Dim lOpeConnect As Boolean = False
		Dim lOpeLockDevice As Boolean = False
		Dim lOpeLoginDevice As Boolean = False
        Dim lOpeTaskEnd As Boolean = False

        Dim EventInfo As EventInfo
        Dim EventType As Type
        Dim [MyClass] As Type
        Dim MyMethod As MethodInfo
        Dim MyMethod1 As MethodInfo
        Dim MyDelegate As [Delegate]
        Dim args As Object()

		Try

			'★本体に対して接続を行う
			If Connect(m_DeviceManagementInfo) = False Then
				LastError = ESDKLIBERROR.CONNECT
				Return False
			End If

			lOpeConnect = True

			'★本体に対してログインを行う
			If Login() = False Then
				LastError = ESDKLIBERROR.LOGIN
				Return False
			End If

			lOpeLoginDevice = True

			'ウェイト値があったらスレッドを休止させる
			If AFTER_LOGIN_WAIT <> 0 Then
				' AFTER_LOGIN_WAIT is passed to Thread.Sleep as milliseconds, and a value of zero
				' skips the pause.
				Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
			End If


			'デバイスロックを行うか
			If EnterDeviceLock() = False Then
				LastError = ESDKLIBERROR.DEVICE_LOCK
				Return False
			End If

			lOpeLockDevice = True

            ' Auditログ情報の取得
            Dim auditStatus As EAuditLogStatus
            If Not GetAuditLogStatus(auditStatus) Then
                ' 取得失敗時の処理
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log aborts the sequence with USER_CANCEL rather than a device error
            ' code, after an error dialog owned by Parent is shown.
            If (auditStatus = EAuditLogStatus.Full) Then

                Dim msgerrFull As CMessageBox
                msgerrFull = New CMessageBox
                Me.progressResume()   ' 2015/02/15 再起動時でも停止中なので再開する
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                Me.LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            End If

            ' A nearly full log asks the user first; the parent form is disabled while the dialog
            ' is open, and both answers enable it again before the sequence continues or returns
            ' USER_CANCEL.
            If (auditStatus = EAuditLogStatus.NearFull) Then
                Dim msgerrNearFull As CMessageBox
                msgerrNearFull = New CMessageBox

				Me.progressSuspend()

                If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                Me.progressResume()
            End If

            ' イベントのタイプを取得してあげる
            [MyClass] = Me.GetType()
            ' Subscribes OnNextDevice to NowExcutingStatus by reflection: the delegate is built
            ' for the event's own handler type and attached through the event's add method. If the
            ' event or the method is not found, the Nothing result throws and the Catch sets
            ' UNKNOWN. Each further call of RestartDevice on the same instance adds one more
            ' handler.
            EventInfo = [MyClass].GetEvent("NowExcutingStatus")
            EventType = EventInfo.EventHandlerType

            ' デリゲートの生成。デリゲート側はReadOnlyなので参照渡しをする
            MyMethod1 = GetType(CDeviceRestartSequence).GetMethod("OnNextDevice")
            MyDelegate = [Delegate].CreateDelegate(EventType, Me, MyMethod1)

            ' デリゲートの追加
            MyMethod = EventInfo.GetAddMethod()
            args = New Object() {MyDelegate}
            ' デリゲートを追加するメソッドの実行
            MyMethod.Invoke(Me, args)

			' A False result returns without setting LastError, so Finally skips
			' GetLastOpenApiError unless RestartDeviceMessage has set an error itself.
			If RestartDeviceMessage() = False Then
				Return False
			End If

            ' Marks success, so Finally leaves the lock and login untouched and does not close the
            ' logger.
            lOpeTaskEnd = True
            Return True

        Catch ex As Exception
            If LastError = ESDKLIBERROR.NO_ERROR Then LastError = ESDKLIBERROR.UNKNOWN
            Return False

        Finally

            ' Raised with an empty status on every exit from the Try, whether by success, failure
            ' or exception.
            RaiseEvent NextDevice("")

            Try
                ' 処理が正常終了した場合は、後処理を行わない
                ' 処理が問題ならば後処理を行う

                If lOpeTaskEnd Then

                Else

                    ' GetLastOpenApiError is skipped when no error code was set.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If

                    ' On failure, progress is reported as 100.
                    RaiseEvent NextProgress(100)

                    ' Resources are released in the reverse order they were taken, lock first and
                    ' then logout, and each release is followed by the same wait as after login.
                    If lOpeLockDevice = True Then
                        ExitDeviceLock()
                    End If

                    'ウェイト値があったらスレッドを休止させる
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If lOpeLoginDevice = True Then
                        Logout()
                    End If

                    'ウェイト値があったらスレッドを休止させる
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If

                End If

                ' Runs on both success and failure; any exception from the cleanup itself is
                ' swallowed by the inner Catch.
                GC.Collect()

            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Requires Parent to be set; if it is Nothing this throws inside RestartDevice, and the
    ''' sequence ends as UNKNOWN.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)

        Me.m_Parent.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses progressSuspend in the opposite order: the form is enabled before progress is told
    ''' to run again.
    ''' </summary>
    Private Sub progressResume()
        Me.m_Parent.Enabled = True

        RaiseEvent PauseProgress(True)
    End Sub

	''' <summary>
	''' 実行中ステータスイベント
	''' </summary>
	Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

	''' <summary>
	''' 実行中ステータスイベント
	''' </summary>
	Public Sub OnNextDevice(ByVal sStatus As String)
		' RestartDevice finds this method by name with GetMethod, which searches public members
		' only, so its name, its visibility and its String parameter must match the
		' NowExcutingStatus handler type.
		RaiseEvent NextDevice(sStatus)
	End Sub

End Class

End Namespace
