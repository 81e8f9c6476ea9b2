' Restores authentication settings onto a live device and returns the device data read back
' afterwards. Execute optionally resets counters in the restore data (DeviceData), copies the
' target as the result, snapshots DeviceDataB02 and DeviceData as before and after data, builds a
' copy with authentication and track types "None", then calls WriteDeviceInfo. That method
' connects, logs in, locks the device, checks the audit log and setting conflicts, saves an
' encrypted backup, writes authentication, tracks, users and related settings in a fixed order and
' reads them back. Its Finally block unlocks, logs out and closes the log; Execute then composes
' the result.
#Region " Imports "

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.BackupV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui.Utility
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
#End Region


Namespace SdkLibV67.ComSequence

	Public Class CAuthRestoreWriteSequence : Inherits CSdkSequence
		Implements IComExecutable

		''' <summary>
		''' Returned through Device; it starts as a copy of the target taken after the counter
		''' reset, WriteDeviceInfo sets its DeviceDataB02 authentication and address, and on success
		''' Execute overwrites its DeviceDataB01, DeviceData and DeviceDataB02.
		''' </summary>
		Private m_ResultDevice As CDevice

		'//++タスク管理ID【FB065】 2013.02.21 START
		Private m_NoAuthDevice As CDevice
		'//++タスク管理ID【FB065】 2013.02.21 END

		Private m_CryptoKey As String = ""
		''' <summary>
		''' When False, Execute resets every user and track counter in the restore data except the
		''' identifying fields.
		''' </summary>
		Private m_CanRestoreAuthCounter As Boolean = False
		''' <summary>
		''' Gates both the refer-licence write to the device and copying that setting into the
		''' result.
		''' </summary>
		Private m_CanRestoreReferLicence As Boolean = False

		Private m_ExecuteResult As Boolean = False

		Private m_Parent As Form

		''' <summary>
		''' When True the authentication-device setting is written; when False the device's own
		''' setting is kept and card users are filtered against its enabled card types.
		''' </summary>
		Private m_CanRestoreAuthDevice As Boolean = False

		'//++++タスク管理ID【p0002-1】--start 2014.07.09
		Private m_CanRestoreUserAuthData As Boolean = False
		'//++++タスク管理ID【p0002-1】--end 2014.07.09

		Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
			' The target device is kept in the base-class field m_targetDevice and is changed in
			' place by Execute and WriteDeviceInfo; the crypto key is used only to encrypt the
			' backup file.
			MyBase.New(_LogFolder, _DataFolder)
			m_CryptoKey = _CryptoKey
			m_targetDevice = _TargetDevice
			m_CanRestoreAuthCounter = _CanRestoreAuthCounter
			m_CanRestoreReferLicence = _CanRestoreReferLicence
			m_CanRestoreAuthDevice = _CanRestoreAuthDevice
			'//++++タスク管理ID【p0002-1】--start 2014.07.09
			m_CanRestoreUserAuthData = _CanRestoreUserAuthData
			'//++++タスク管理ID【p0002-1】--end 2014.07.09
		End Sub

		Public Property Device() As CDevice Implements IComExecutable.Device
			Get
				Return Me.m_ResultDevice
			End Get
			Set(ByVal Value As CDevice)
				Me.m_ResultDevice = Value
			End Set
		End Property

		''' <summary>
		''' Supplies the connection used by Connect, the host address for the backup file name and
		''' the loaded functions that decide which data is read back; after an error it also
		''' receives the SuperRestoreInfo for the backup.
		''' </summary>
		Public Property DeviceManagementInfo() As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return m_DeviceManagementInfo
			End Get
			Set(ByVal Value As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
				m_DeviceManagementInfo = Value
			End Set
		End Property

		''' <summary>
		''' Reports progress 10 at the start and 100 after WriteDeviceInfo returns; ExecuteResult is
		''' whatever WriteDeviceInfo returned.
		''' </summary>
		Public Sub Execute() Implements IComExecutable.Execute

			' Lets the Windows Forms message loop process pending messages before the long device
			' work begins.
			Application.DoEvents()

			'処理開始
			RaiseEvent NextProgress(10)

			'確認
			If m_targetDevice Is Nothing Then
				m_ExecuteResult = False
			End If

			' The counter reset works on the restore data in DeviceData before it is copied into
			' the result and the after snapshot, so both carry the reset counters. For each user,
			' AuthNo and UserType are saved, SetDefault resets the counter, and the two values are
			' put back; a user with AuthNo 5 keeps 5 while every other counter value returns to
			' its default.
			If (Not m_CanRestoreAuthCounter) Then
				'カウンタリセット
				Dim targetAuth As DataObjectV67.Device.CAuthentication = Me.m_targetDevice.DeviceData.Authentication
				Dim TempUserCollection As New DataObjectV67.Device.UserAuth.CUserInfoCollection
				For Each tempUser As DataObjectV67.Device.UserAuth.CUserInfo In targetAuth.UserCollection
					Dim tempId = tempUser.AuthCounter.AuthNo
					Dim tempuserType = tempUser.AuthCounter.UserType
					tempUser.AuthCounter.SetDefault()
					tempUser.AuthCounter.AuthNo = tempId
					tempUser.AuthCounter.UserType = tempuserType
					TempUserCollection.Add(tempUser)
				Next
				' The rebuilt collection replaces the original only when it has entries; an empty
				' collection is left unchanged.
				If TempUserCollection.Count > 0 Then
					targetAuth.UserCollection = TempUserCollection.Copy
				End If

				Dim TempTrackCollection As New DataObjectV67.Device.UserAuth.CTrackInfoCollection
				For Each tempTrack As DataObjectV67.Device.UserAuth.CTrackInfo In targetAuth.TrackCollection
					' Tracks keep TrackID and TrackType across SetDefault in the same way that
					' users keep their identifiers.
					Dim tempId = tempTrack.TrackCounter.TrackID
					Dim tempTrackType = tempTrack.TrackCounter.TrackType
					tempTrack.TrackCounter.SetDefault()
					tempTrack.TrackCounter.TrackID = tempId
					tempTrack.TrackCounter.TrackType = tempTrackType
					TempTrackCollection.Add(tempTrack)
				Next
				If TempTrackCollection.Count > 0 Then
					targetAuth.TrackCollection = TempTrackCollection.Copy
				End If
			End If

			m_ResultDevice = Me.m_targetDevice.Copy

			Me.m_LastError = ESDKLIBERROR.NO_ERROR

			'//++タスク管理ID【FB065】 2013.02.18 START
			m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy
			' The before snapshot of DeviceDataB02 is what the authentication conflict check
			' compares against and what the result's DeviceDataB01 becomes; the after snapshot
			' holds the restore data, and WriteDeviceInfo copies it back into DeviceData after its
			' device reads, so what is written comes from this snapshot.
			m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
			'//++タスク管理ID【FB065】 2013.02.18 END

			'//++タスク管理ID【FB065】 2013.02.21 START
			Me.m_NoAuthDevice = Me.m_targetDevice.Copy
			' The no-auth copy is taken from the target after the counter reset, so apart from the
			' two types set here it carries the same data as the restore.
			With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
				.AuthMode.AuthType = "None"
				.TrackMode.TrackType = "None"
			End With
			'//++タスク管理ID【FB065】 2013.02.21 END

			m_ExecuteResult = WriteDeviceInfo()

			'処理終了
			RaiseEvent NextProgress(100)

			'返却値セット
			If (m_ExecuteResult) Then
				' Only on success is the result rebuilt: DeviceDataB01 and DeviceData start from
				' the before snapshot, then authentication, boxes, address and admin settings are
				' replaced from the target's DeviceDataB02 as WriteDeviceInfo read it back.
				With m_ResultDevice
					Me.m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
					Me.m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
					'//++タスク管理ID【FB065】 2013.02.18 START
					Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
					'//++タスク管理ID【FB065】 2013.02.18 END

					.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
					.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
					.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

					.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

					If m_CanRestoreReferLicence = True Then
						.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
					End If

					.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy
					' DeviceDataB02 becomes a copy of the composed DeviceData, replacing the
					' authentication WriteDeviceInfo had put there; the two then match while
					' DeviceDataB01 keeps the before snapshot.
					Me.m_ResultDevice.DeviceDataB02 = .DeviceData.Copy()
				End With
			End If
			' TakEnd is raised after every run, successful or not.
			RaiseEvent TakEnd()
		End Sub

		Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return Me.m_ExecuteResult
			End Get
		End Property

		Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return Me.m_LastError
			End Get
			Set(ByVal Value As ESDKLIBERROR)
				Me.m_LastError = Value
			End Set
		End Property

		Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				' The fault code is held as text; CInt in the getter throws InvalidCastException
				' for non-numeric text, and the setter stores the decimal text of the number.
				Return CInt(Me.m_Fault.faultcode)
			End Get
			Set(ByVal Value As Integer)
				Me.m_Fault.faultcode = CStr(Value)
			End Set
		End Property

		Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				Return m_LastErrorApi
			End Get
			Set(ByVal Value As String)
				m_LastErrorApi = Value
			End Set
		End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string is returned when no logger exists.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
                Return Me.myLogger.FileName
            End Get
        End Property

		Public Event NextProgress(ByVal status As Double) Implements IComExecutable.NextProgress

		Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
			Get
				Return m_Parent
			End Get
			Set(ByVal Value As System.Windows.Forms.Form)
				m_Parent = Value
			End Set
		End Property

		Public Event PauseProgress(ByVal status As Boolean) Implements IComExecutable.PauseProgress

		Public Event TakEnd() Implements IComExecutable.TakEnd

		''' <summary>
		''' １デバイス分の情報をデバイスに書き込みます。
		''' </summary>
		''' <returns>処理が成功した場合<c>true</c>が戻ります。
		''' 失敗した場合<c>false</c>が戻ります。</returns>
		Public Function WriteDeviceInfo() As Boolean
			' BackupName stays empty until the backup path is built; the Finally block uses a
			' non-empty name to register the file for super restore after an error.
			Dim BackupName As String = ""
			Dim backupResult As Boolean = False
			Dim Result As Boolean = False

			' Filled by GetAuditLogStatus through its argument.
			Dim auditLogStatus As EAuditLogStatus

			' Reset so that the error checks in the Finally block only see errors from this run.
			LastError = ESDKLIBERROR.NO_ERROR

			' イベントレイズ
			RaiseEvent NextProgress(20)

			' The header opens this run's log section; the matching footer and the close are
			' written only in the Finally block.
			myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
			' 接続
			Result = Me.Connect(Me.m_DeviceManagementInfo)
			If Result = False Then
				LastError = ESDKLIBERROR.CONNECT
				Return False
			End If
			' イベントレイズ
			RaiseEvent NextProgress(30)

			' 認証
			Result = Me.Login()
			If Result = False Then
				LastError = ESDKLIBERROR.LOGIN
				Return False
			End If
			'//++タスク管理ID【FE042】 2013.02.10 START
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
			'//++タスク管理ID【FE042】 2013.02.10 END

			' 機能取得
			Result = Me.GetDeviceInfo_SupportFunction()
			If Result = False Then
				LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
				Return False
			End If

			Try

				'★ここから先のエラーでデバイスロック解除処理が動かなければならない

				Result = Me.EnterDeviceLock
				' A failed lock returns with DEVICE_LOCK, and the Finally block still runs and
				' calls ExitDeviceLock.
				If Result = False Then
					LastError = ESDKLIBERROR.DEVICE_LOCK
					Return False
				End If

				'//++タスク管理ID【DT020】 2013.02.10 START 
				Result = Me.GetAuditLogStatus(auditLogStatus)
				' A failure to read the audit log status is reported with the same code as a
				' support-function failure, GET_SUPPORTFUNCTION.
				If Result = False Then
					LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				End If

				' A full audit log always stops the restore: PauseProgress(True) is raised before
				' the error dialog and PauseProgress(False) after it, and the run ends as
				' USER_CANCEL.
				If auditLogStatus = EAuditLogStatus.Full Then
                    '//++++DefectNo.018 2016.03.18 MODISTART
                    Dim MsgBox As New CMessageBox

                    RaiseEvent PauseProgress(True)

                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    '//++++DefectNo.018 2016.03.18 MODIFINISH
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                Else
                    ' A nearly full log asks the user; No ends the run as USER_CANCEL, Yes
                    ' continues, and PauseProgress(False) is raised on both paths once the dialog
                    ' closes.
                    If auditLogStatus = EAuditLogStatus.NearFull Then
                        '//++++DefectNo.018 2016.03.18 MODISTART
                        Dim MsgBox As New CMessageBox
						'//++++DefectNo.018 2016.03.18 MODIFINISH
                        RaiseEvent PauseProgress(True)
                        If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                            RaiseEvent PauseProgress(False)
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        RaiseEvent PauseProgress(False)
                    End If

                End If
                '//++タスク管理ID【DT020】 2013.02.10 END

				' イベントレイズ
				RaiseEvent NextProgress(40)

				'管理設定情報×4取得
				Result = Me.GetAdminDataCommon()
				If Result = False Then
					Return False
				End If


				Result = Me.GetAuthData()
				If Result = False Then
					Return False
				End If

				' 認証方法が変更されていないかどうかのチェック
				If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If

				' The device's auth-device setting, its method and, only for "CardAuth", its
				' enabled card type list are saved now, because the no-auth step later overwrites
				' DeviceDataB02 with the restore data; they are used when the auth-device setting
				' is not restored.
				Dim t_AuthDeviceSettingBefore As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
				Dim t_AuthDeviceMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
				Dim enableCardTypeListBefore As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
				If t_AuthDeviceMethod = "CardAuth" Then
					enableCardTypeListBefore = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy()
				End If

				With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
					' Security level and password agreement must both be equal in the device data
					' and the restore data; either mismatch ends the run as
					' CONFLICT_SECURITY_MODE.
					If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
					Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
						LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
						Return False
					End If
				End With

				' The device's market area must equal that of the restore data, otherwise the run
				' ends as CONFLICT_MARKETAREA.
				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
					LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
					Return False
				End If

				'//++++タスク管理ID【eSDK-SEC-026】--start 2014.08.09
				Dim allowIPFilterSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
				'//++++タスク管理ID【eSDK-SEC-026】--start 2014.08.09

				' イベントレイズ
				RaiseEvent NextProgress(50)

				' DeviceData is reset to the after snapshot, so the backup and every write use the
				' restore data as prepared in Execute.
				m_targetDevice.DeviceData = m_AfterDeviceData.Copy

				' イベントレイズ
				RaiseEvent NextProgress(60)

				Dim noAuth As Boolean = True

				If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
					noAuth = False
				End If

				' The backup file goes into the data folder, named from the host address with
				' every ":" replaced by "_", since a colon is not allowed in Windows file names.
				BackupName = m_DataFolder + System.IO.Path.DirectorySeparatorChar + CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthRestoreWizard)
				' The container is built from the target device, whose DeviceData at this point
				' holds the restore data.
				Dim Backup As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.AuthRestoreWizard)

				'//++タスク管理ID【DF035】 2013.02.10 START

				backupResult = CBackupDataFactory.SaveWithCryptoTo(Backup, BackupName, Me.m_CryptoKey)
				' The backup is saved encrypted with the constructor's crypto key; a failed save
				' stops the run before anything is written to the device.
				If backupResult = False Then
					'バックアップファイルの書き込みに失敗しました。処理を停止します。
					LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
					Return False
				End If

				'//++タスク管理ID【DF035】 2013.02.10 END

				m_targetDevice.DeviceData = m_AfterDeviceData.Copy

				' ボックスタイプをパブリックに変更 -> すべてのボックスタイプを削除するため、
				'OKなのかも知れないが、、、ここでパブリックに変更しているこの処理を残しておく。
				Result = Me.ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
				' Group and private boxes in the device's user box list are given to the public
				' user before authentication is rewritten; a False result ends the run as
				' CHANGE_BOX_OWNER.
				If Result = False Then
					LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
					Return False
				End If

				' ForceChangeTrueの処理を加える
				Converter.CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

				'//++タスク管理ID【DT101】 2013.03.06 START
				If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then

					'認証設定【None】
					Result = Me.WriteAuthentication(m_NoAuthDevice, allowIPFilterSetting)
					'//++タスク管理ID【DT101】 2013.03.06 END
					If Result = False Then
						' Failure of the intermediate no-auth write ends the run as
						' SET_AUTHSETTING.
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If

					' After the device is switched to no authentication, DeviceDataB02 becomes a
					' copy of the restore data, so later checks on DeviceDataB02 see restore
					' values; with "DeviceAndExtServer" both this step and the copy are skipped.
					Me.m_targetDevice.DeviceDataB02 = Me.m_targetDevice.DeviceData.Copy
				End If

				'//++タスク管理ID【DT101】 2013.03.06 START
				'認証設定【btAU051】
				Result = Me.WriteAuthentication(m_targetDevice, allowIPFilterSetting)
				'//++タスク管理ID【DT101】 2013.03.06 END
				If Result = False Then
					LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If

				'// 追加：トラックデータの削除
				If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' Existing tracks are deleted only when the restore settings use track
					' management, and users only when they use user authentication; both deletions
					' come before any registration.
					Result = DeleteTrackAll(False)
					If Result = False Then
						LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If

				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					Result = DeleteUserAll(False)
					If Result = False Then
						LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

				' 追加：トラック情報の書き込み
				Dim m_targetDevice_Restore As New Hashtable

				If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
					' Tracks are registered and then their counters are written, each failure with
					' its own error code.
					Result = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
					If (Result = False) Then
						LastError = ESDKLIBERROR.SET_TRACK
						Return False
					End If
					RaiseEvent NextProgress(70)
                    Result = Me.SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If (Result = False) Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If

				'ユーザ認証アカウント初期化処理
				If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' UserEditForRestore clears card and biometric data that does not fit the
					' device before users are registered; its return value is not used.
					UserEditForRestore(m_targetDevice)

					'ユーザ情報作成
					RaiseEvent NextProgress(80)

					' Users are registered with the restore AuthMode, then their counters are
					' written.
					Result = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
					If (Result = False) Then
						LastError = ESDKLIBERROR.SET_USERAUTH
						Return False
					End If

					' 追加：ユーザーカウンタの書き込み
					Result = Me.SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
					If Result = False Then
						LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
						Return False
					End If

					' Printer job store mode is turned off in the restore data only when all of
					' these hold: the restore auth-device method is None, track mode is not
					' combined with user authentication, the method in DeviceDataB02 is not None,
					' and job store mode is on there.
					If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals(CAuthDeviceSetting.EnumAuthDeviceMethodName.None.ToString)) Then
						If Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication() Then
							If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals(CAuthDeviceSetting.EnumAuthDeviceMethodName.None.ToString) Then
								If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
									' 現在の値はOn（or Force）で書き込み時の指定がOff -> Offに変更
									m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
								End If
							End If
						End If
					End If

					If m_CanRestoreAuthDevice = True Then
						Result = Me.WriteDevicePermanentSetting_AuthDevice()
						If Result = False Then
							LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
							Return False
						End If
					Else
						' Without the auth-device flag, DeviceDataB02 gets back the setting saved
						' before the writes, so the card or biometric branch below follows the
						' device's own method.
						m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = t_AuthDeviceSettingBefore.Copy
					End If

					' カード認証の場合、ユーザー情報を更新

					'//++++タスク管理ID【p0002-1】--start 2014.07.09
					If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals(CAuthDeviceSetting.EnumAuthDeviceMethodName.CardAuth.ToString) Then
						' When the device's own card setting is kept, users are filtered to card
						' users whose card type is enabled on the device; enableCardTypeListBefore
						' is set exactly when the device method was "CardAuth", which this
						' condition also requires.
						If (m_CanRestoreAuthDevice = False AndAlso t_AuthDeviceMethod = "CardAuth") Then
							m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, enableCardTypeListBefore)
						End If

						Dim userlist1 As DataObjectV67.Device.UserAuth.CUserInfoCollection = m_targetDevice.DeviceData.Authentication.UserCollection
						' The restore user list, filtered or not, is written with the second
						' argument True.
						Result = Me.WriteUserAuthData(userlist1, True)
						If Result = False Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
						''バイオ認証の場合、ユーザー情報を生成
					ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals(CAuthDeviceSetting.EnumAuthDeviceMethodName.BiometricAuth.ToString) Then

						'新しい生体ユーザ情報を登録する。
						Dim userlistReg As DataObjectV67.Device.UserAuth.CUserInfoCollection = Nothing
						' For biometric authentication a registration list is built from the
						' restore users and written with the same call.
						userlistReg = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
						Result = Me.WriteUserAuthData(userlistReg, True)
						If Result = False Then
							LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return False
						End If
					End If
					'//++++タスク管理ID【p0002-1】--end 2014.07.09

				End If

				' The refer-licence setting is written only when the flag is set and the setting
				' is reported modified; it is copied into DeviceDataB02 before the write call,
				' which takes no argument.
				If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
					'Public User Setting
					m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
					Result = Me.WriteDevicePermanentSetting_ReferLicence()
					If Result = False Then
						LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
						Return False
					End If
				End If

				'Public User
				If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					' With public access on in the restore settings, a public user is built from
					' the target device and written; failure is reported as SET_AUTHSETTING.
					Dim userinfo As DataObjectV67.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
					Result = Me.WritePublicUser(userinfo)
					If Result = False Then
						LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return False
					End If
				End If

				'' レベル制限ユーザー
				Result = Me.WriteOperationLevelSetting()
				If Result = False Then
					LastError = ESDKLIBERROR.GET_OPTION
					Return False
				End If

				' イベントレイズ
				RaiseEvent NextProgress(90)

				' 追加：バックアップファイルの削除
				System.IO.File.Delete(BackupName)

				'設定値を取得
				backupResult = GetAuthData()
				' By now all writes have succeeded and the backup file has been deleted;
				' authentication is read back, followed by address and admin data only for
				' functions loaded in DeviceManagementInfo.
				If backupResult = False Then
					Return False
				End If

				If Me.m_DeviceManagementInfo.IsLoadFunction(V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
					backupResult = GetAddressData()
					If backupResult = False Then
						Return False
					End If
				End If

				'管理＞オプション）＞管理設定の【セキュリティ設定】、【レンタルボックス】パラメータを取得する。
				If Me.m_DeviceManagementInfo.IsLoadFunction(V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AdminConfig) Then
					backupResult = Me.GetAdminData
					If backupResult = False Then
						Return False
					End If
				End If


				'除外
				' イベントレイズ
				RaiseEvent NextProgress(98)

				'除外
				backupResult = Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
				' Boxes are read back up to the maximum user box count held in DeviceDataB02,
				' converted with Convert.ToInt32.
				If backupResult = False Then
					Return False
				End If
				' The read-back authentication goes into the result now, though Execute replaces
				' the result's DeviceDataB02 on success.
				Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

				' Box names referenced by abbreviated and program-key address entries are updated
				' from the read-back box list before the address is copied into the result.
				If Me.m_DeviceManagementInfo.IsLoadFunction(V2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
					Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
				End If

				' Returning here still runs the Finally block.
				Return True


			Catch ex As Exception
			Finally
				' The Finally block runs after every return inside the Try and after an exception
				' caught by the empty Catch; exceptions raised during its own cleanup are
				' swallowed by the inner Catch.
				Try

					If LastError() <> ESDKLIBERROR.NO_ERROR Then

						' On error, a non-empty BackupName enables SuperRestoreInfo and stores the
						' file's name only, without the folder.
						If BackupName.Equals("") = False Then
							Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
							Dim fileInfo As New System.IO.FileInfo(BackupName)
							Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInfo.Name
						End If

						' The four conflict errors are logged as "ConflictData"; any other error
						' calls GetLastOpenApiError.
						Select Case LastError()
							Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
								Me.log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_MARKETAREA
								Me.log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
								Me.log("ConflictData", False)
							Case ESDKLIBERROR.CONFLICT_AUTHDATA
								Me.log("ConflictData", False)
							Case Else
								GetLastOpenApiError()
						End Select
					End If
					' デバイスロック解除
					ExitDeviceLock()


					'//++タスク管理ID【FE042】 2013.02.10 START
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' The same wait used after login follows the unlock and the logout, with
                        ' the device status read in between.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
					'//++タスク管理ID【FE042】 2013.02.10 END

					GetDeviceStatus()

					' ログアウト
					Logout()

					'//++タスク管理ID【FE042】 2013.02.10 START
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
					'//++タスク管理ID【FE042】 2013.02.10 END


					If LastError() = ESDKLIBERROR.NO_ERROR Then
						' The footer reports success only if LastError is still NO_ERROR; the log
						' is then closed.
						Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
					Else
						Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
					End If

					Me.myLogger.Close()

				Catch ex1 As Exception
				End Try

			End Try

			' Reached only after an exception was caught in the Try, since every other path
			' returns inside it.
			Return False

		End Function

		''' <summary>
		''' Keeps copies of the users whose DeviceAuthMethod is the CardAuth name and whose CardType
		''' is among the enabled card types; all others are dropped. With Felica and Mifare enabled,
		''' a card user with Felica stays, while a card user with Hid and any non-card user are
		''' removed. EnableCardType must not be Nothing, as its Count is read first.
		''' </summary>
		Private Function CnvCard(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal EnableCardType As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As DataObjectV67.Device.UserAuth.CUserInfoCollection
			Dim retVal As New DataObjectV67.Device.UserAuth.CUserInfoCollection
			Dim cardtype As String
			Dim enableCardTypeDic As New System.Collections.Hashtable

			For i As Integer = 0 To EnableCardType.Count - 1
				' The index-to-card-type table is used only for ContainsValue lookups, so its keys
				' carry no meaning.
				enableCardTypeDic(i) = EnableCardType(i).CardType
			Next

			Dim userInfo As DataObjectV67.Device.UserAuth.CUserInfo
			For i As Integer = 0 To _UserInfoCollection.Count - 1
				userInfo = _UserInfoCollection.Item(i)
				' The comparison (method = name) = True has the same result as method = name.
				If userInfo.UserAuthData.DeviceAuthMethod = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.EnumAuthDeviceMethodName.CardAuth.ToString = True Then
					If enableCardTypeDic.ContainsValue(userInfo.UserAuthData.CardType) = True Then
						retVal.Add(userInfo.Copy)
					End If
				End If
			Next

			Return retVal
		End Function


		''' <summary>
		''' Sends AppReqChangeUserBoxOwner for each group or private box to make the public user its
		''' owner; public boxes are skipped. A private box uses TrackID "1", a group box its own
		''' TrackID. The result is True for an empty list, or when every request is acknowledged or
		''' failures are allowed to continue.
		''' </summary>
		Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV67.Device.Box.CUserBoxList) As Boolean
			' Placeholders: {0} authentication key, {1} lock key, {2} track ID, {3} box ID.
			Dim messageName As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
			Dim message As String
			Dim response As String
			Dim timeOut As Integer = 0
			Const retryTimeOutNo As Integer = 1000

			Dim result As Boolean = True

			Try
				For index As Integer = 0 To oUserBoxList.Count - 1
					Dim box As DataObjectV67.Device.Box.CBoxInfo = oUserBoxList.Item(index)

					If (box.ComInf.BoxAttribute.Attribute = "Group" Or box.ComInf.BoxAttribute.Attribute = "Private") Then
						Dim TrackID As String
						If box.ComInf.BoxAttribute.Attribute = "Private" Then
							TrackID = "1"
						Else
							TrackID = box.TrackID
						End If

						message = String.Format(messageName, Me.m_AuthKey, Me.m_LockKey, TrackID, box.BoxID)
						' The logged request repeats the message with the authentication key
						' replaced by asterisks.
						myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", String.Format(messageName, "********", Me.m_LockKey, TrackID, box.BoxID))
						response = Me.m_Req.Request("AppReqChangeUserBoxOwner", timeOut, retryTimeOutNo, message)
						myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", response)
						Me.m_Response = response
						' A response that is not an acknowledgement records the fault and logs a
						' failure; CanContinueBoxChange then decides whether the next box is tried
						' or the loop stops with False.
						If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = False Then
							Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
							Me.log("ChangeBoxTypeToPublic", False, box.BoxID, "Public")
							If Me.CanContinueBoxChange = False Then
								result = False
								Exit For
							End If
							Continue For
						End If
						'//++++タスク管理ID【eSDK-BOX-021】--end 2014.07.16
						Me.log("ChangeBoxTypeToPublic", True, box.BoxID, "Public")
					End If
				Next
			Catch ex As Exception
				' Any exception ends the loop with False and a failure log entry.
				result = False
				Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
			End Try

			Return result
		End Function

		'//++タスク管理ID【FE043】 2013.02.10 START
		Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
			Set(ByVal value As EUserBoxDeleteOption)
				Me.myBoxDeleteOption = value
			End Set
		End Property
		''' <summary>
		''' Defaults to E_Public until BoxDeleteOption is set.
		''' </summary>
		Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
		'//++タスク管理ID【FE043】 2013.02.10 END

        Public Event NextDevice(ByVal status As String) Implements IComExecutable.NextDevice

        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV67.Device.UserAuth.CUserInfo, ByVal _CurrentDevice As DataObjectV67.Device.CDeviceData) As Boolean

            Return False

        End Function

		Private Function IsConflictCardAuth(ByVal _Device As DataObjectV67.Device.CDeviceData, ByVal _CurrentDevice As DataObjectV67.Device.CDeviceData) As Boolean
			Dim retVal As Boolean = True

			Try
				If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then

					If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
						'Null判定
						Return True
					End If

					Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
						Case "FcfCampus"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = False Then
								Return True
							End If
						Case "FcfGeneral"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = False Then
								Return True
							End If
						Case "Felica"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = False Then
								Return True
							End If
						Case "Hid"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = False Then
								Return True
							End If
						Case "LegicPid"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = False Then
								Return True
							End If
						Case "Mifare"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = False Then
								Return True
							End If
						Case "MifarePid"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = False Then
								Return True
							End If
						Case "Ssfc"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = False Then
								Return True
							End If
						Case "Multiple"
							'//++タスク管理ID【p0002-1】--start 2014.07.09
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple = False Then
								Return True
							End If
							'//++タスク管理ID【p0002-1】--end 2014.07.09
						Case "Android"
							If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid = False Then
								Return True
							End If
						Case Else
							Return True
					End Select

					'現在のデバイスはカード認証をサポートしているかを確認する。
				Else
					Return True

				End If

			Catch ex As Exception
				Return True
			End Try

			Return retVal
		End Function

		Private Function IsConflictBioAuth(ByVal _Device As DataObjectV67.Device.CDeviceData, ByVal _CurrentDevice As DataObjectV67.Device.CDeviceData) As Boolean
			Dim retVal As Boolean = True

			Try
				'IO70のみチェック
				If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
					'復帰先デバイスの再スキャン機能
					If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
						Return True
					End If
					'復帰先デバイスが生体認証に対応している、生体デバイスがパレットになっている場合
					If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
						Return True
					End If
				Else
					'復帰先デバイスが生体認証に対応しない場合で、生体データが存在する場合、上書きを許可する。
					Return True
				End If
			Catch ex As Exception
				Return True
			End Try

			Return retVal
		End Function




        ''' <summary>
        ''' Returns True when the user's AuthDataType is the CUserAuthData member of the same name
        ''' as the device's card type; a mismatch or an unlisted device type gives False. The user
        ''' is passed ByRef but is not changed.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As DataObjectV67.Device.UserAuth.CUserInfo, ByVal deviceAuthType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean

            Select Case deviceAuthType

                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FeliCa Then
                        Return True
                    End If
                '//++タスク管理ID【D0009】 START
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HID Then
                        Return True
                    End If
                    '//++タスク管理ID【D0009】 END	
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFARE Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                    '//++タスク管理ID【D0009】 START	
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                    '//++タスク管理ID【D0009】 END	
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate  ''⑨Edition
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass ''⑨Edition
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple ''//++マルチスロット 2014.08.09
                    If _User.UserAuthData.AuthDataType = DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If
            End Select
            Return False
        End Function


        ''' <summary>
        ''' For each restore user with authentication data, the device's card type is determined and
        ''' the user's card and biometric data are cleared when they do not fit it; users without
        ''' authentication data always lose their card and biometric data. Users are changed in
        ''' place, and True is returned, also after an exception.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As DataObjectV67.CDevice) As Boolean
            Dim retVal As Boolean = True

            Try
                '復帰先デバイスが生体認証に対応しない（IO20/30/40）の場合に使用

                '//++タスク管理ID【DT101】 2013.03.07 START
                ' 生体データが存在する場合、上書きを行う。
                '//++タスク管理ID【DT101】 2013.03.07 END

                For Each _User As DataObjectV67.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection

                    If Not _User.UserAuthData.AuthData Is Nothing AndAlso _User.UserAuthData.AuthData.Length > 0 Then

                        ' GetAuthDataType and GetAuthDataType2 give the device's first and second
                        ' card type; realLoadCardType stays NONE unless the user matches one of
                        ' them.
                        Dim deviceAuthType1 As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                        Dim deviceAuthType2 As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

                        Dim realLoadCardType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE

                        Select Case deviceAuthType1
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                ' With no card type on the device, the user's card, biometric and
                                ' authentication data are cleared when the biometric device type
                                ' differs between the restore data and DeviceDataB02.
                                If Not _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
                            Case Else
                                ' The first card type is taken when it matches the user; the
                                ' second is tried only when its value is None, so it can match
                                ' only a user whose AuthDataType is None.
                                If UserEditForCardType(_User, deviceAuthType1) = True Then
                                    realLoadCardType = deviceAuthType1
                                Else
                                    If deviceAuthType2 = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None OrElse deviceAuthType2 = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE Then
                                        If UserEditForCardType(_User, deviceAuthType2) = True Then
                                            realLoadCardType = deviceAuthType2
                                        End If
                                    End If
                                End If
                        End Select


                        ' For the chosen card type the user's data is cleared when CardType
                        ' differs from the name of the corresponding CUserAuthData member; with
                        ' FeliCa chosen, a user whose card type names Mifare loses its data.
                        Select Case realLoadCardType
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                'Do Nothing
                                '//++++タスク管理ID【p0002-1】--start 2014.07.09
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
                                'Do Nothing
                                '//++++タスク管理ID【p0002-1】--end 2014.07.09
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID ''//++V4.0.0.0_対応 2013.08.12
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid.ToString Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid                      ''//++DefectNo.D0010 2014.07.23
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid                    ''//++DefectNo.D0011 2014.07.23
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            ''⑨Edition Start
                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate                   ''//++DefectNo.D0026 2014.07.28 
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass                     ''//++DefectNo.D0026 2014.07.28 
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple                      ''//++マルチスロット 2014.08.09
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple.ToString Then

                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If

                            Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android                        ''//++DefectNo.D0026 2014.07.28 
                                If _User.UserAuthData.CardType <> DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android.ToString Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""

                                End If
                        End Select
                    Else
                        ' Users without authentication data keep AuthData as it is but lose card
                        ' and biometric data.
                        _User.AuthUserSetting.CardAuthData = Nothing
                        _User.AuthUserSetting.BiometricAuthData = Nothing

                    End If

                Next

            Catch ex As Exception
                Return True
            End Try

            Return retVal
        End Function



	End Class


End Namespace
