' Loads one device's data for a bulk copy: it reads the locally stored encrypted copy, then, for
' each function whose load option is FromDevice, connects, logs in and reads that part from the
' live device. The result is merged into m_ResultDevice and written back to the local file.
' Execute drives the flow and raises TaskEnd at the end. LoadDeviceInfo handles the connection,
' the login and the reads, and shows modal dialogs on m_Parent while progress is paused. Callers
' then read ExecuteResult and ErrorCode, and take the data through Device, DeviceDataList
' (converted to many older formats) or GetDevice.
Imports System.ComponentModel
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth

Namespace SdkLibV64s.ExecutableTask
	''' <summary>
	''' Each instance handles one CDeviceManagementInfo. Set DeviceManagementInfo and Parent before
	''' calling Execute, because both are used without a null check.
	''' </summary>
	Public Class CBulkCopySourceDeviceLoadTask : Inherits CSdkSequence : Implements v2.Plugin.InterfaceDefine.IExecutableTask

#Region " Field Declaration "

		''<summary>recent AppOptiorn</summary>
		Dim m_AppOption As CAppOption

		'OnProgress Event
		Public Event OnProgress(ByVal percentage As Integer)


		''' <summary>
		''' Merged output of Execute. Device, DeviceDataList and GetDevice all read from this
		''' object, not from m_targetDevice.
		''' </summary>
		Private m_ResultDevice As CDevice
		''<summary>CryptoKey</summary>
		Dim m_CryptoKey As String

		''' <summary>
		''' Final success flag set by Execute. It can be True while LoadDeviceInfo still left a
		''' nonzero LastError.
		''' </summary>
		Private m_ExecuteResult As Boolean

#End Region

#Region "Construct | Destroy"

		''' <summary>
		''' The base constructor runs first with the log and data folders. After that the base
		''' logger is replaced, so the logFileName passed here is the one actually written to.
		''' </summary>
		Public Sub New(_LogFolder As String, logFileName As String, _DataFolder As String, _CryptoKey As String)
			MyBase.New(_LogFolder, _DataFolder)

			m_CryptoKey = _CryptoKey

			'Close Logger
			If (Not myLogger Is Nothing) Then
				' Any logger the base class already opened is closed before the reference is
				' dropped, so it does not keep its file open.
				myLogger.Close()
				myLogger = Nothing
			End If

			m_LogFileName = logFileName
			' LogFileName must be set here, before the logger is built. Setting LogFileName later
			' changes only the property and does not move the open log.
			myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)

			'AppOption読み込み
			m_AppOption = CAppOption.CreateInstance(CConst.APPOPTION_FILE_NAME)
		End Sub

#End Region


		''' <summary>
		''' Execute task
		''' </summary>
		Public Sub Execute() Implements IExecutableTask.Execute
			Try
				' Lets pending UI messages run before the work starts, because everything below
				' runs on the caller's thread and may block it.
				Application.DoEvents()
				RaiseEvent NextProgress(10)
				' The local file is always read first, even when data will come from the device.
				' Parts not reloaded from the device keep their stored values.
				m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
				' Ties the loaded device to the management entry's SysObjectId whenever a file was
				' found.
				If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
				''結果項目にマージ
				If (m_DeviceManagementInfo.IsLocalFileManagement) Then
					' In local file mode no connection is made. Success simply means the stored
					' file loaded.
					If (m_targetDevice Is Nothing) Then
						m_ExecuteResult = False
					Else
						m_ExecuteResult = True
					End If
					m_ResultDevice = m_targetDevice.Copy()
				Else
					' With no stored file, a blank CDevice is used as the base, so the device
					' reads below start from empty data.
					If (m_targetDevice Is Nothing) Then
						m_targetDevice = New CDevice
					End If
					' The result starts as a copy of the stored data. Only the parts loaded from
					' the device are replaced below.
					m_ResultDevice = m_targetDevice.Copy()
					m_LastError = ESDKLIBERROR.NO_ERROR
					If (isLoadFromDevice(m_DeviceManagementInfo)) Then
						m_ExecuteResult = Me.LoadDeviceInfo()
						If (m_ExecuteResult) Then
							' Admin settings are taken from the device on every successful load.
							' Authentication and address are taken only when their own load option
							' is FromDevice.
							m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

							If (isLoadFromDevice(m_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication)) Then
								m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
							End If
							If (isLoadFromDevice(m_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address)) Then
								m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
								' The scan permanent setting is refreshed together with the
								' address book, so address data and its scan options come from the
								' same read.
								m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
							End If

							' DeviceData gets the whole freshly read DeviceDataB02. DeviceDataB02
							' on the result keeps the selectively merged version.
							m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

							'一時ファイルに書き込み
							CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
						End If
					Else
						m_ExecuteResult = True
					End If
				End If

				''対象設定の認証種類参照
				If (m_DeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication).DoLoad) Then
					Select Case m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
						' No authentication mode, or an unknown one, fails the task with
						' NoAuthentication even if every read succeeded.
						Case CAuthSetting.EAuthModeSimple.Unknown, CAuthSetting.EAuthModeSimple.None
							m_ExecuteResult = False
							m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.NoAuthentication
						Case Else
							' Only the server authentication type is rejected here. Any other
							' configured mode leaves m_ExecuteResult as it was.
							If Not (m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
							Else
								m_ExecuteResult = False
								m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthenticationServer
							End If
							Exit Select
					End Select
				End If

			Catch ex As Exception
				' Any exception turns the task into a failure. No ErrorCode is set here; ErrorCode
				' keeps whatever LoadDeviceInfo last assigned.
				m_ExecuteResult = False
			Finally
				' TaskEnd is raised on every exit path, so listeners can always close their
				' progress UI.
				RaiseEvent TaskEnd()
			End Try
		End Sub

		''' <summary>
		''' Load Device Information
		''' </summary>
		''' <returns></returns>
		Public Function LoadDeviceInfo() As Boolean
			'sdkLibErr/SdkError/OAPLIB_LASTERROR クリア
			Me.LastError = ESDKLIBERROR.NO_ERROR
			' LastError and LastSdkError are reset so that the Finally mapping below reflects only
			' this call.
			Me.LastSdkError = 0

			' Guards direct callers. Execute has already made sure m_targetDevice exists.
			If (m_targetDevice Is Nothing) Then
				m_targetDevice = New CDevice()
			End If

			'進捗ON
			RaiseEvent NextProgress(20)
			Try
				'Configure
				If (Not Connect(m_DeviceManagementInfo)) Then
					' Only a password mismatch gets a second chance. Any other connect failure
					' maps to CONNECT and ends the load.
					GetLastOpenApiError()
					If (LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch)) Then
						Dim myConfigure As New FCommunicationSetting
						' The dialog edits the shared management info. If the user confirms, its
						' edited copy replaces m_DeviceManagementInfo before the single reconnect
						' attempt.
						myConfigure.DeviceManagementInfoData = m_DeviceManagementInfo
						'ProgressSuspend
						ProgressSuspend()
						' Progress is paused and the parent disabled while the modal dialog is
						' open, and resumed on both the cancel path and the continue path.
						If (myConfigure.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel) Then
							ProgressResume()
							myConfigure.Dispose()
							Me.LastError = ESDKLIBERROR.USER_CANCEL
							Return False
						End If
						ProgressResume()
						m_DeviceManagementInfo = myConfigure.DeviceManagementInfoData
						myConfigure.Dispose()
						'再接続
						If (Not Connect(m_DeviceManagementInfo)) Then
							Me.LastError = ESDKLIBERROR.CONNECT
							Return False
						End If
					Else
						Me.LastError = ESDKLIBERROR.CONNECT
						Return False
					End If
				End If

				' The two branches are exclusive: SSL connections show a certificate warning, and
				' plain connections show a no-SSL notice. Either dialog can cancel the load.
				If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
					'warning SSL
					Dim warningForm As New FSSLWarning()
					'ProgressSuspend
					ProgressSuspend()
					warningForm.DeviceName = m_DeviceManagementInfo.RegisterName
					warningForm.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
					warningForm.ModelName = m_DeviceManagementInfo.ModelName
					warningForm.GroupName = m_DeviceManagementInfo.GroupName
					' Certificate details are read from m_targetDevice.AdminDeviceInfo after
					' connecting, so the warning shows what that object holds at this point.
					warningForm.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
					warningForm.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
					warningForm.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
					' Only an explicit Yes marks SSL as confirmed on the management info. Any
					' other result cancels with USER_CANCEL.
					If (warningForm.ShowDialog(m_Parent) = DialogResult.Yes) Then
						m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
					Else
						ProgressResume()
						warningForm.Dispose()
						Me.LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					End If
					warningForm.Dispose()
					warningForm = Nothing
					'ProgressResume
					ProgressResume()
				ElseIf Not (m_DeviceManagementInfo.OpenApiInfo.SSLOn) Then
					'ProgressSuspend
					ProgressSuspend()

					Dim su As New FSSLNone()
					su.RegisterName = m_DeviceManagementInfo.RegisterName
					su.IpAddress = m_DeviceManagementInfo.HostAddress
					su.GroupName = m_DeviceManagementInfo.GroupName
					su.ModelName = m_DeviceManagementInfo.ModelName

					' Any dialog result other than OK counts as a cancel.
					If Not (su.ShowDialog(m_Parent) = DialogResult.OK) Then
						'ProgressResume
						ProgressResume()
						su.Dispose()
						Me.LastError = ESDKLIBERROR.USER_CANCEL
						Return False
					End If
					su.Dispose()
					'ProgressResume
					ProgressResume()
				End If

				Dim iLoop As Integer
				'Login
				For iLoop = 0 To 1
					If Login() Then
						Exit For
					Else
						If (iLoop = 1) Then
							Me.LastError = ESDKLIBERROR.LOGIN
							Return False
						End If
						''ログイン失敗
						Dim myconf As New AdminPasswordInputView
						myconf.DeviceManagementInfo = m_DeviceManagementInfo
						'ProgressSuspend
						ProgressSuspend()
						If (myconf.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel) Then
							ProgressResume()
							myconf.Dispose()
							Me.LastError = ESDKLIBERROR.USER_CANCEL
							Return False
						End If
						' The dialog's management info, with the new password, is written back
						' before the second login attempt uses it.
						m_DeviceManagementInfo = myconf.DeviceManagementInfo
						myconf.Dispose()
						'ProgressResume
						ProgressResume()
					End If
				Next

				' When AFTER_LOGIN_WAIT is nonzero, the code waits that long after login before
				' sending further requests. The same wait brackets Logout in the Finally block.
				If AFTER_LOGIN_WAIT Then
					Thread.Sleep(AFTER_LOGIN_WAIT)
				End If

				'サポートメッセージ取得
				GetSupportMessage()
				'WSDLバージョン取得
				GetWsdlInf()

				RaiseEvent NextProgress(30)
				'文書編集情報(「original only」の文書のスキャン番号の自動インクリメント指定)
				If (Not GetDevicePermanentSetting_Scan()) Then
					Me.LastError = ESDKLIBERROR.GETSCANSETTING
					Return False
				End If

				'管理情報・管理者パスワード
				If Not (GetAdminDataCommon()) Then
					Return False
				End If

				RaiseEvent NextProgress(50)
				''認証
				Dim myLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
				myLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication)
				' Authentication is read from the device only when it is set to load and its
				' option is FromDevice. The other options keep the stored authentication data.
				If (myLoadConfig.DoLoad) Then
					If (myLoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice) Then
						If Not (GetAuthData()) Then
							Return False
						End If
						' A device with no authentication mode fails with CONFLICT_AUTHDATA.
						If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None) Then
							Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
							Return False
						ElseIf (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
							Me.LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
						End If
					End If
				End If

				RaiseEvent NextProgress(80)
				''アドレス
				Dim myLoadConfig2 As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
				myLoadConfig2 = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address)
				If (myLoadConfig2.DoLoad) Then
					If (myLoadConfig2.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice) Then
						If Not (GetAddressData()) Then
							Return False
						End If
					End If
				End If

				RaiseEvent NextProgress(90)
				'ボックス
				If (m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) OrElse m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication)) Then
					' The user box limit comes from DeviceBox data already present on
					' m_targetDevice and is converted to Int32. A value outside the Int32 range
					' throws and is handled by the Catch.
					If Not (GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then
						Return False
					End If
				End If
				Return True
			Catch ex As Exception
				' After an exception the function falls through to its default return value,
				' False. The Finally mapping may still replace this ErrorCode if LastError was set
				' before the exception.
				Me.m_ErrorCode = IExecutableTask.EErrorCode.GetError
			Finally
				' The Finally block runs on every return above, including early cancels. It keeps
				' progress, error mapping, logout and logger closing in one place, and its own
				' errors are swallowed so the original return value is kept.
				Try
					RaiseEvent NextProgress(100)
					If (Not Me.LastError = ESDKLIBERROR.NO_ERROR) Then
						GetLastOpenApiError()
						'UI通知用ErrorCode
						Select Case Me.LastError
							Case ESDKLIBERROR.CONFLICT_AUTHDATA
								Me.m_ErrorCode = IExecutableTask.EErrorCode.DeviceHasNoAuthKind
							Case ESDKLIBERROR.CONFLICT_AUTHSERVER
								Me.m_ErrorCode = IExecutableTask.EErrorCode.DeviceHasAnotherAuthServer
							Case ESDKLIBERROR.USER_CANCEL
								Me.m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
							Case ESDKLIBERROR.CONNECT
								Me.m_ErrorCode = IExecutableTask.EErrorCode.ConnectError
							Case ESDKLIBERROR.LOGIN
								Me.m_ErrorCode = IExecutableTask.EErrorCode.AuthError
							Case Else
								Me.m_ErrorCode = IExecutableTask.EErrorCode.GetError
						End Select
					End If

					If AFTER_LOGIN_WAIT Then
						Thread.Sleep(AFTER_LOGIN_WAIT)
					End If
					' Logout is attempted even if connect or login failed, so no session is left
					' open on any path.
					Logout()
					If AFTER_LOGIN_WAIT Then
						Thread.Sleep(AFTER_LOGIN_WAIT)
					End If

					Try
						If (Not myLogger Is Nothing) Then
							' The logger is closed after every LoadDeviceInfo call. Later log
							' writes through this task depend on how the logger behaves after
							' Close.
							myLogger.Close()
						End If
					Catch ex As Exception

					End Try
				Catch ex As Exception

				End Try
			End Try
		End Function

#Region "Property"

		'Device
		Public Property Device As v2.DataObject.CDevice Implements IExecutableTask.Device
			Get
				' Every read converts m_ResultDevice to the older device format again and rebuilds
				' DeviceDataB02 with the app options. The setter stores nothing, so assigning
				' Device has no effect.
				Dim result As v2.DataObject.CDevice = v4.DataConvertV64s.UnityToUnity.V64stoV20.CConvertDevice.DeviceToV20(m_ResultDevice)
				result.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, m_AppOption)
				Return result
			End Get
			Set(value As v2.DataObject.CDevice)
			End Set
		End Property

		Public ReadOnly Property ExecuteResult As Boolean Implements IExecutableTask.ExecuteResult
			Get
				Return m_ExecuteResult
			End Get
		End Property

		'Parent
		Private m_Parent As Form

		''' <summary>
		''' This form owns every modal dialog and is disabled while progress is suspended, so it
		''' must be set before LoadDeviceInfo shows any dialog.
		''' </summary>
		Public Property Parent As Form Implements IExecutableTask.Parent
			Get
				Return m_Parent
			End Get
			Set(value As Form)
				m_Parent = value
			End Set
		End Property

		Event TaskEnd() Implements IExecutableTask.TaskEnd

		Public Property DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
			Get
				Return m_DeviceManagementInfo
			End Get
			Set(value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
				m_DeviceManagementInfo = value
			End Set
		End Property

		''' <summary>
		''' True if Setting, Authentication or Address is set to load FromDevice. The checks stop at
		''' the first match.
		''' </summary>
		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
			If (isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Setting)) Then
				Return True
			End If

			If (isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication)) Then
				Return True
			End If

			If (isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address)) Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' A function counts only when its load config has DoLoad set and its option is FromDevice.
		''' A DoLoad config with any other option returns False.
		''' </summary>
		Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
			Dim result As Boolean = False

			Dim myLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig

			myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
			If (myLoadConfig.DoLoad) Then
				If (myLoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice) Then
					result = True
				End If
			End If

			Return result
		End Function

		''' <summary>
		''' Pauses progress first and then disables the parent. The ProgressSuspend calls above
		''' resolve here because Visual Basic names are case-insensitive.
		''' </summary>
		Private Sub progressSuspend()
			RaiseEvent PauseProgress(False)
			m_Parent.Enabled = False
		End Sub

		''' <summary>
		''' Reverses progressSuspend in the opposite order: the parent is re-enabled before progress
		''' resumes.
		''' </summary>
		Private Sub progressResume()
			m_Parent.Enabled = True
			RaiseEvent PauseProgress(True)
		End Sub

		Private m_LogFileName As String

		Public Property LogFileName As String Implements IExecutableTask.LogFileName
			Get
				Return m_LogFileName
			End Get
			Set(value As String)
				m_LogFileName = value
			End Set
		End Property

		Private m_ErrorCode As IExecutableTask.EErrorCode

		Public Property ErrorCode As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
			Get
				Return m_ErrorCode
			End Get
			Set(value As IExecutableTask.EErrorCode)
				m_ErrorCode = value
			End Set
		End Property

		Private m_DeviceDataList As v2.DataObject.IDevice()

		''DeviceDataList
		Public Property DeviceDataList As v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
			Get
				' Built once, on first read, and cached. Later changes to m_ResultDevice are not
				' reflected unless the setter replaces or clears the array.
				If (m_DeviceDataList Is Nothing) Then

					' ReDim with upper bound 28 gives 29 slots, indices 0 through 28, and every
					' slot is filled below.
					ReDim m_DeviceDataList(28)
					' Slot 0 holds an unconverted copy of the current result. Slots 1 through 25
					' are converted directly from it, newest format first.
					m_DeviceDataList(0) = m_ResultDevice.Copy()

					Dim V23dev As v2.DataObjectV23.CDevice
					Dim V20dev As v2.DataObject.CDevice

					Dim V30dev As v3.DataObjectV30.CDevice
					Dim V31dev As v3.DataObjectV31.CDevice
					Dim V322dev As v4.DataObjectV322.CDevice
					Dim V32dev As v3.DataObjectV32.CDevice
					Dim V345dev As v4.DataObjectV345.CDevice
					Dim V34dev As v4.DataObjectV34.CDevice
					Dim V401dev As v4.DataObjectV401.CDevice
					Dim V40dev As v4.DataObjectV40.CDevice
					Dim V41dev As v4.DataObjectV41.CDevice
					Dim V421dev As v4.DataObjectV421.CDevice
					Dim V422dev As v4.DataObjectV422.CDevice
					Dim V42dev As v4.DataObjectV42.CDevice
					Dim V50dev As v4.DataObjectV50.CDevice
					Dim V511sdev As v4.DataObjectV511s.CDevice
					Dim V512sdev As v4.DataObjectV512s.CDevice
					Dim V51dev As v4.DataObjectV51.CDevice
					Dim V521dev As v4.DataObjectV521.CDevice
					Dim V52dev As v4.DataObjectV52.CDevice
					Dim V53dev As v4.DataObjectV53.CDevice
					Dim V54dev As v4.DataObjectV54.CDevice
					Dim V55dev As v4.DataObjectV55.CDevice
					Dim V60dev As v4.DataObjectV60.CDevice
					Dim V61dev As v4.DataObjectV61.CDevice
					Dim V62dev As v4.DataObjectV62.CDevice
					Dim V63dev As v4.DataObjectV63.CDevice

					Dim V64dev As New v4.DataObjectV64.CDevice
					V64dev = v4.DataConvertV64s.UnityToUnity.V64stoV64.CConvertDevice.DevicetoV64(m_ResultDevice).Copy()
					' Formats V50 and newer also receive IsMonoMachine during data conversion.
					' Formats V512s, V511s, V422 and older get only the app options.
					V64dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV64.CConvertDevice.DataDatatoV64(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					' The abbreviation collection is converted separately and assigned last,
					' overwriting whatever the data conversion put in Address.AbbrCollection.
					V64dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV64.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(1) = V64dev


					V63dev = New v4.DataObjectV63.CDevice
					V63dev = v4.DataConvertV64s.UnityToUnity.V64stoV63.CConvertDevice.DevicetoV63(m_ResultDevice).Copy()
					V63dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV63.CConvertDevice.DataDatatoV63(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V63dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV63.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(2) = V63dev


					V62dev = New v4.DataObjectV62.CDevice
					V62dev = v4.DataConvertV64s.UnityToUnity.V64stoV62.CConvertDevice.DevicetoV62(m_ResultDevice).Copy()
					V62dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV62.CConvertDevice.DataDatatoV62(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V62dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV62.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(3) = V62dev


					V61dev = New v4.DataObjectV61.CDevice
					V61dev = v4.DataConvertV64s.UnityToUnity.V64stoV61.CConvertDevice.DeviceToV61(m_ResultDevice).Copy()
					V61dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV61.CConvertDevice.DataDataToV61(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V61dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV61.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(4) = V61dev


					V60dev = New v4.DataObjectV60.CDevice
					V60dev = v4.DataConvertV64s.UnityToUnity.V64stoV60.CConvertDevice.DeviceToV60(m_ResultDevice).Copy()
					V60dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV60.CConvertDevice.DataDataToV60(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V60dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV60.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(5) = V60dev


					V55dev = New v4.DataObjectV55.CDevice
					V55dev = v4.DataConvertV64s.UnityToUnity.V64stoV55.CConvertDevice.DeviceToV55(m_ResultDevice).Copy()
					V55dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV55.CConvertDevice.DataDataToV55(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V55dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV55.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(6) = V55dev

					V54dev = New v4.DataObjectV54.CDevice
					V54dev = v4.DataConvertV64s.UnityToUnity.V64stoV54.CConvertDevice.DeviceToV54(m_ResultDevice).Copy()
					V54dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV54.CConvertDevice.DataDataToV54(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V54dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV54.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(7) = V54dev

					V53dev = New v4.DataObjectV53.CDevice
					V53dev = v4.DataConvertV64s.UnityToUnity.V64stoV53.CConvertDevice.DeviceToV53(m_ResultDevice).Copy()
					V53dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV53.CConvertDevice.DataDataToV53(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V53dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV53.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(8) = V53dev

					V521dev = New v4.DataObjectV521.CDevice
					V521dev = v4.DataConvertV64s.UnityToUnity.V64stoV521.CConvertDevice.DeviceToV521(m_ResultDevice).Copy()
					V521dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV521.CConvertDevice.DataDataToV521(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V521dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV521.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(9) = V521dev

					V52dev = New v4.DataObjectV52.CDevice
					V52dev = v4.DataConvertV64s.UnityToUnity.V64stoV52.CConvertDevice.DeviceToV52(m_ResultDevice).Copy()
					V52dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV52.CConvertDevice.DataDataToV52(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V52dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV52.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(10) = V52dev

					V51dev = New v4.DataObjectV51.CDevice
					V51dev = v4.DataConvertV64s.UnityToUnity.V64stoV51.CConvertDevice.DeviceToV51(m_ResultDevice).Copy()
					V51dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV51.CConvertDevice.DataDataToV51(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V51dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV51.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(11) = V51dev

					V50dev = New v4.DataObjectV50.CDevice
					V50dev = v4.DataConvertV64s.UnityToUnity.V64stoV50.CConvertDevice.DeviceToV50(m_ResultDevice).Copy()
					V50dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy()
					V50dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV50.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(12) = V50dev

					V512sdev = New v4.DataObjectV512s.CDevice
					V512sdev = v4.DataConvertV64s.UnityToUnity.V64stoV512s.CConvertDevice.Devicetov512s(m_ResultDevice).Copy()
					V512sdev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV512s.CConvertDevice.DataDatatov512s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V512sdev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV512s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(13) = V512sdev

					V511sdev = New v4.DataObjectV511s.CDevice
					V511sdev = v4.DataConvertV64s.UnityToUnity.V64stoV511s.CConvertDevice.Devicetov511s(m_ResultDevice).Copy()
					V511sdev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV511s.CConvertDevice.DataDatatov511s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V511sdev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV511s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(14) = V511sdev

					V422dev = New v4.DataObjectV422.CDevice
					V422dev = v4.DataConvertV64s.UnityToUnity.V64stoV422.CConvertDevice.DeviceToV422(m_ResultDevice).Copy()
					V422dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV422.CConvertDevice.DataDataToV422(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V422dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV422.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(15) = V422dev

					V421dev = New v4.DataObjectV421.CDevice
					V421dev = v4.DataConvertV64s.UnityToUnity.V64stoV421.CConvertDevice.DeviceToV421(m_ResultDevice).Copy()
					V421dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV421.CConvertDevice.DataDataToV421(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V421dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV421.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(16) = V421dev

					V42dev = New v4.DataObjectV42.CDevice
					V42dev = v4.DataConvertV64s.UnityToUnity.V64stoV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy()
					V42dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V42dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(17) = V42dev

					V41dev = New v4.DataObjectV41.CDevice
					V41dev = v4.DataConvertV64s.UnityToUnity.V64stoV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy()
					V41dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V41dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(18) = V41dev

					V345dev = New v4.DataObjectV345.CDevice
					V345dev = v4.DataConvertV64s.UnityToUnity.V64stoV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy()
					V345dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V345dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(19) = V345dev

					V401dev = New v4.DataObjectV401.CDevice
					V401dev = v4.DataConvertV64s.UnityToUnity.V64stoV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy()
					V401dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V401dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(20) = V401dev

					V34dev = New v4.DataObjectV34.CDevice
					V34dev = v4.DataConvertV64s.UnityToUnity.V64stoV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy()
					V34dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V34dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(21) = V34dev

					V322dev = New v4.DataObjectV322.CDevice
					V322dev = v4.DataConvertV64s.UnityToUnity.V64stoV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy()
					V322dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V322dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(22) = V322dev

					V40dev = New v4.DataObjectV40.CDevice
					V40dev = v4.DataConvertV64s.UnityToUnity.V64stoV40.CConvertDevice.DeviceToV40(m_ResultDevice).Copy()
					V40dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV40.CConvertDevice.DataDataToV40(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V40dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV40.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(23) = V40dev

					V32dev = New v3.DataObjectV32.CDevice
					V32dev = v4.DataConvertV64s.UnityToUnity.V64stoV32.CConvertDevice.DeviceToV32(m_ResultDevice).Copy()
					V32dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV32.CConvertDevice.DataDataToV32(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V32dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV32.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(24) = V32dev

					V31dev = New v3.DataObjectV31.CDevice
					V31dev = v4.DataConvertV64s.UnityToUnity.V64stoV31.CConvertDevice.DeviceToV31(m_ResultDevice).Copy()
					V31dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V64stoV31.CConvertDevice.DataDataToV31(m_ResultDevice.DeviceDataB02, m_AppOption).Copy()
					V31dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V64stoV31.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(25) = V31dev

					V30dev = New v3.DataObjectV30.CDevice
					' V30 is derived from the V31 object built just above, not from
					' m_ResultDevice, so slot 25 must be built before slot 26.
					V30dev = v4.DataConvertV64s.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31dev).Copy()
					V30dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31dev.DeviceDataB02).Copy()
					V30dev.DeviceDataB02.Address.AbbrCollection = v4.DataConvertV64s.UnityToUnity.V31toV30.Address.CAbbr.Convert(V31dev.DeviceDataB02.Address.AbbrCollection)
					m_DeviceDataList(26) = V30dev

					V23dev = New v2.DataObjectV23.CDevice
					' V23 is chained from V30 in the same way. No abbreviation conversion is done
					' for V23 or V20.
					V23dev = v4.DataConvertV64s.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30dev).Copy()
					V23dev.DeviceDataB02 = v4.DataConvertV64s.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30dev.DeviceDataB02).Copy()
					m_DeviceDataList(27) = V23dev

					V20dev = New v2.DataObject.CDevice
					V20dev = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(V23dev).Copy()
					' V20 is built from V23, completing the chain V31, V30, V23, V20 for slots 25
					' through 28.
					V20dev.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V23dev.DeviceDataB02).Copy()
					m_DeviceDataList(28) = V20dev
				End If

				Return m_DeviceDataList
			End Get
			Set(value As v2.DataObject.IDevice())
				m_DeviceDataList = value
			End Set
		End Property

		Public Function GetDevice(key As String) As v2.DataObject.IDevice Implements IExecutableTask.GetDevice
			' Searches the cached array in slot order and returns the first entry whose Key equals
			' key, or Nothing if none matches. The cache exists only after DeviceDataList has been
			' read or assigned.
			For Each dataDev As v2.DataObject.IDevice In m_DeviceDataList
				If (dataDev.Key.Equals(key)) Then
					Return dataDev
				End If
			Next

			Return Nothing
		End Function

		Event NextProgress(percentage As Double) Implements IExecutableTask.NextProgress

		Event PauseProgress(sw As Boolean) Implements IExecutableTask.PauseProgress

#End Region

	End Class
End Namespace
