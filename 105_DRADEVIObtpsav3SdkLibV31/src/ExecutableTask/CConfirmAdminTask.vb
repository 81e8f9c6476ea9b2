' Checks that the administrator settings in a device management record can open a session on a
' device. It does this as a plugin task driven through IExecutableTask. Execute runs ConfirmAdmin,
' which connects, logs in, then logs out and disconnects in its Finally block. Execute stores the
' Boolean outcome for ExecuteResult before raising TaskEnd. On a password mismatch at connect, or
' a first failed login, a modal dialog over Parent collects new settings, so Parent must be set
' before Execute. Failure reasons are left in LastError from the base sequence.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Common
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Gui
Imports DRADEVIO.bt.psa.v3.SdkLibV31.InstallApplication
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace ExecutableTask

Public Class CConfirmAdminTask
	Inherits DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence
	Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask

#Region "member"

    Event OnProgress(ByVal percentage As Integer)

#End Region

#Region "変数"

	Private m_ResultDevice As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice

	Dim m_CryptoKey As String

	Dim m_ExecuteResult As Boolean

	Private m_Parent As System.Windows.Forms.Form

#End Region

#Region "コンストラクタ"
	''' <summary>
	''' The log and data folders go to the base sequence, and the crypto key is kept in m_CryptoKey.
	''' </summary>
	Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
		MyBase.New(_LogFolder, _DataFolder)

		m_CryptoKey = _CryptoKey

	End Sub
#End Region

#Region "メソッド"

	''' <summary>
	''' Progress reaches 10 here, then 50 and 100 inside ConfirmAdmin. TaskEnd is raised only after
	''' m_ExecuteResult is stored, so listeners can read ExecuteResult when that event fires.
	''' </summary>
	Public Sub Execute() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Execute
		Application.DoEvents()

		RaiseEvent NextProgress(10)

		m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

		RaiseEvent TaskEnd()
	End Sub

	''' <summary>
	''' The parameter shadows the field of the same name, so every bare m_DeviceManagementInfo in
	''' the body, including dialog results, refers to the parameter. Only the Me. assignment below
	''' touches the field. An exception caught here leaves the Try with no Return, so the function
	''' yields the Boolean default, False.
	''' </summary>
	Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

		m_targetDevice = New CDevice
		' Error state is reset at the start of each run so that a failure from an earlier call
		' doesn't carry over.
		LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
		LastSdkError = 1
		Me.m_DeviceManagementInfo = m_DeviceManagementInfo

		Try

			RaiseEvent NextProgress(50)
			'機器への通信
			If Connect(m_DeviceManagementInfo) = False Then
				GetLastOpenApiError()

				' Only a password mismatch opens the settings dialog and retries the connection
				' once. Any other connect failure ends the task with CONNECT.
				If LastOapError_ErrorDetails.Equals(DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.COapError.PasswordMismatch) Then

					Dim frm As DRADEVIO.bt.psa.v3.SdkLibV31.Gui.FCommunicationSetting = New DRADEVIO.bt.psa.v3.SdkLibV31.Gui.FCommunicationSetting

					frm.DeviceManagementInfoData = m_DeviceManagementInfo

					' While the modal dialog is open, progress is paused and Parent is disabled.
					' Both exits from the dialog call progressResume to undo this.
					progressSuspend()

					If frm.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel Then
						progressResume()
						LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
						Return False
					End If

					progressResume()

					'データを取得します
					m_DeviceManagementInfo = frm.DeviceManagementInfoData

					' The retry uses the settings returned by the dialog. A second failure is
					' reported as CONNECT, even if it is again a password mismatch.
					If Connect(m_DeviceManagementInfo) = False Then
						LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
						Return False
					End If

				Else
					LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
					Return False
				End If
			End If

			RaiseEvent NextProgress(100)

			Dim oRftrycnt As Int32

			' Login is tried at most twice. Example: the first login fails, the dialog returns OK,
			' and the count becomes 1. The loop repeats, login fails again with the count at 1,
			' and the function returns False with LOGIN.
			oRftrycnt = 0
			Do
				If Login(m_DeviceManagementInfo) = False Then
					If oRftrycnt = 1 Then
						LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
						Return False
					Else
						'ユーザー情報取得でパスワードの設定は出来ているのに、管理者ユーザーのパスワードが違う場合のことを考慮
						Dim frm As DRADEVIO.bt.psa.v3.SdkLibV31.Gui.AdminPasswordInputView = New DRADEVIO.bt.psa.v3.SdkLibV31.Gui.AdminPasswordInputView
						frm.DeviceManagementInfo = m_DeviceManagementInfo
						progressSuspend()
						If frm.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel Then
							progressResume()
							LastError = DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
							Return False
						End If
						m_DeviceManagementInfo = frm.DeviceManagementInfo
						'処理が終わったらパスワードプロンプトを抜ける
						progressResume()
					End If
				Else
					Exit Do
				End If
				oRftrycnt = oRftrycnt + 1
				If oRftrycnt > 1 Then
					Exit Do
				End If
			Loop

			' A non-zero AFTER_LOGIN_WAIT delays the True result. The Finally block still logs
			' out, waits again and disconnects afterwards.
			If Not AFTER_LOGIN_WAIT = 0 Then
				Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
			End If

			Return True
		Catch ex As Exception
		Finally
			' Cleanup runs on success, failure and cancel alike. Logout, the wait and DisConnect
			' share one Try, so an exception from Logout skips DisConnect and the logger close,
			' and the exception is discarded.
			Try

				Logout()

                If Not AFTER_LOGIN_WAIT = 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                DisConnect()

                Try
					If Not myLogger Is Nothing Then myLogger.Close()
				Catch ex As Exception
				End Try
			Catch ex As Exception
			End Try
		End Try

	End Function
#End Region


#Region "プロパティ"

	Public ReadOnly Property ExecuteResult() As Boolean Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ExecuteResult
		Get
			Return m_ExecuteResult
		End Get
	End Property

	Public Property Parent() As System.Windows.Forms.Form Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Parent
		Get
			Return m_Parent
		End Get
		Set(ByVal value As System.Windows.Forms.Form)
			m_Parent = value
		End Set
	End Property

	Public Event PauseProgress(ByVal Pause As Boolean) Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.PauseProgress

	Public Event TaskEnd() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEnd

	Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceManagementInfo
		Get
			Return m_DeviceManagementInfo
		End Get
		Set(ByVal value As CDeviceManagementInfo)
			m_DeviceManagementInfo = value
		End Set
	End Property

	Public Event NextProgress(ByVal percentage As Double) Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgress

#End Region

    ''' <summary>
    ''' Load from device されているか？
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        ' Returns True when any of the Authentication, AccessControl or ConfidentialFax load
        ' configurations loads from the device. Once one matches, the remaining checks are
        ' skipped.
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AccessControl) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ConfidentialFax) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Load from device で渡されるファンクションのロード設定方法が LoadFromDevice か？
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                      ByVal _Function As CEnumDefine.EFunction _
                                      ) As Boolean

        ' A function counts only when DoLoad is on and its LoadOption is LoadFromDevice. A
        ' disabled load returns False whatever its option is.
        With _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If .DoLoad Then
                If .LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    Return True
                End If
            End If
        End With

        Return False
    End Function

	Private Sub progressSuspend()

		' The event argument is False when pausing here and True in progressResume.
		RaiseEvent PauseProgress(False)

		m_Parent.Enabled = False

	End Sub

	Private Sub progressResume()

		m_Parent.Enabled = True
		RaiseEvent PauseProgress(True)

	End Sub

    Public Property LogFileName() As String Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.LogFileName
        Get
            ' With no logger yet, an empty name is returned, and values assigned through the
            ' setter are discarded.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Dim m_ErrorCode As IExecutableTask.EErrorCode
    ''' <summary>
    ''' Holds only what callers assign, since ConfirmAdmin records its failures in LastError
    ''' instead.
    ''' </summary>
    Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
        Get
            Return m_ErrorCode
        End Get
        Set(ByVal value As IExecutableTask.EErrorCode)
            m_ErrorCode = value
        End Set
    End Property

    ''' <summary>
    ''' This task yields no device data: Device, GetDevice and DeviceDataList return Nothing and
    ''' ignore assigned values.
    ''' </summary>
    Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Device
        Get
            Return Nothing
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
        End Set
    End Property

    Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.GetDevice
        Return Nothing
    End Function

    Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceDataList
        Get
            Return Nothing
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
        End Set
    End Property

End Class
End Namespace
